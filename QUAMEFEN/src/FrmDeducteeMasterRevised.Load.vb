' Sets up the revised deductee master form when it loads, switches its sections by deductee type,
' checks PAN duplicates and copies the controls into the shared objDeducteeRevised. Load builds
' objDeducteeRevised for the deductee id in settings, then either prepares a blank record (next
' code, default dates, default selections) or fills the lists and calls GetRecords for an existing
' one. After that it picks which type radio buttons may be used, from the current return form code
' and from whether the deductee already has transactions. Option Compare Text makes every =
' comparison and Select Case on strings in this file case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports System.Text.RegularExpressions

Partial Public Class FrmDeducteeMasterRevised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FrmDeducteeMasterRevised_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        ' An empty G_DeducteeID is the new-record case tested again below; the same settings
        ' values are passed here.
        objDeducteeRevised = New DataAccessLayer.ClsDLDeductee(My.Settings.G_DeducteeID, My.Settings.gCurrentOrgID, True)
        ' The non-resident detail fields start hidden. Only the radio handler shows them again,
        ' and only when the PAN is blank or a placeholder and the recipient type is in its list.
        Me.lblDedAddress.Visible = False
        Me.lblDedContactNo.Visible = False
        Me.lblDedTIN.Visible = False
        Me.txtDedContactNo.Visible = False
        Me.txtDedAddress.Visible = False
        Me.txtDedTIN.Visible = False
        Me.chkSameAddress.Visible = False

        Try
            ' The name is checked first so that the same form is not added to the list twice.
            If Not SCurrentFormList.ContainsKey(Me.Name) Then
                SCurrentFormList.Add(Me.Name, Me)
            End If

            ' Starting size only; the height is set again from the checked type radio button
            ' further down.
            Me.Width = 860
            Me.Height = 669

            Clslogger.LogInfo(" Starting DeducteeMasterRevised Form")
            Clslogger.LogInfo(" Entering DeducteeMasterRevised_Load event")
            clear(Me)
            If My.Settings.G_DeducteeID = "" Then
                clear(Me)
                clear(GroupBoxEmployeeInfo)
                stRevised.FillState(Me.CmbState)
                RTypeRevised.FillRecptType(Me.CmbRecipientType)
                cmbGenderOfDeductee.SelectedIndex = 0
                CmbRecipientType.SelectedIndex = 0
                ' The maximum plus one goes through a string into Long so the comparison happens
                ' in Long. For example, 2147483647 + 1 gives 2147483648, which is over the limit.
                ' The message only informs, and the code box is filled on the next line either
                ' way.
                If CLng(Convert.ToString(objDeducteeRevised.MaxRecptCode(My.Settings.gCurrentOrgID) + 1)) > Int32.MaxValue Then
                    ShowMessage("Deductee code has exceed its limit, It cannot be more than 2147483647", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
                txtDetucteeCode.Text = Convert.ToString(objDeducteeRevised.MaxRecptCode(My.Settings.gCurrentOrgID) + 1)
                ' Default date-of-birth text by financial year. Years above 2020 are computed, so
                ' 2021 gives "02/04/1962" and 2024 gives "02/04/1965". Years 2012 to 2020 use
                ' fixed strings, with 2016 on the 2nd rather than the 1st. Earlier years fall to
                ' "01/04/1952", which the overlay check below also treats as unset.
                Select Case gCurrentFinyear
                    Case Is > 2020
                        TextBox1.Text = "02/04/" & Convert.ToString(gCurrentFinyear - 59)
                    Case 2020
                        TextBox1.Text = "01/04/1961"
                    Case 2019
                        TextBox1.Text = "01/04/1960"
                    Case 2018
                        TextBox1.Text = "01/04/1959"
                    Case 2017
                        TextBox1.Text = "01/04/1958"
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

                ' Index 1 of cmbresStatus is what the radio handler reads as resident, along with
                ' -1 for no selection.
                RadioButton1.Checked = True
                cmbresStatus.SelectedIndex = 1

            Else
                ' The state and recipient-type lists are filled before GetRecords runs, so they
                ' are already populated when the record is read.
                stRevised.FillState(Me.CmbState)
                RTypeRevised.FillRecptType(Me.CmbRecipientType)
                GetRecords()
            End If
            ' Each validated field gets its own index, 0 to 6, on the same error provider.
            AddErrorProvider1(txtDetucteeCode, ErrProvRevised, 0)
            AddErrorProvider1(txtName, ErrProvRevised, 1)
            AddErrorProvider1(TextBoxPANNo, ErrProvRevised, 2)
            AddErrorProvider1(DTP_DOB, ErrProvRevised, 3)
            AddErrorProvider1(txtEmailOfDeductee, ErrProvRevised, 4)
            AddErrorProvider1(txtDesigOfEmp, ErrProvRevised, 5)
            AddErrorProvider1(TextBoxPIN, ErrProvRevised, 6)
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

            Clslogger.LogInfo(" Leaving DeducteeMasterRevised_Load event")

            ' New records start both pickers at today. The check further down treats a birth date
            ' equal to today as unset and shows TextBox1 over it.
            If My.Settings.G_DeducteeID = "" Then
                DTP_DOB.Value = Today.Date
                DTP_WithCurrentEmplr.Value = Today.Date
            End If

            ' An empty ContextMenu replaces the default right-click menu on the code box, leaving
            ' it with no items.
            Dim cmenu As New ContextMenu
            txtDetucteeCode.ContextMenu = cmenu
            ' A stored PIN of 0 is shown as blank. __Set_Properties_Values stores Val of the text,
            ' so a blank box goes back to 0.
            If TextBoxPIN.Text = "0" Then
                TextBoxPIN.Text = ""
            End If
            'Show org name
            FrmTabMaster.LblOrgDetails.Text = ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID.ToString(), "", "", "", "", True, ""))


            ' The height comes from whichever type button is checked at this point, before the
            ' form-code rules below change the checks.
            FirstTimeLoadRevised = False
            If RdbEmployee.Checked Then
                Me.Height = 545
            ElseIf RdbRecipient.Checked Then
                Me.Height = 450
            ElseIf RdbRecipientandemp.Checked Then
                Me.Height = 545
            End If

            ' For 26Q, 27Q and 27EQ only the recipient option is left, and it is checked. ToLower
            ' is redundant under Option Compare Text but harmless.
            If gCurrentFormCode.ToLower = "26q" Or gCurrentFormCode.ToLower = "27q" Or gCurrentFormCode.ToLower = "27eq" Then
                ' For these forms disable employee option on the creation of recipient master
                RdbEmployee.Checked = False
                RdbEmployee.Enabled = False
                RdbRecipientandemp.Enabled = False
                RdbRecipientandemp.Checked = False
                RdbRecipient.Checked = True
            Else
                ' "24QP" matches in any case. It enables all three options with employee
                ' preselected; every other form code allows employee only.
                If gCurrentFormCode = "24QP" Then '' Added code for Master Only for salary.
                    RdbEmployee.Checked = True
                    RdbEmployee.Enabled = True
                    RdbRecipient.Enabled = True
                    RdbRecipientandemp.Enabled = True
                Else
                    RdbEmployee.Checked = True
                    RdbEmployee.Enabled = True
                    RdbRecipient.Enabled = False
                    RdbRecipientandemp.Enabled = False
                End If
            End If
            ' Residency defaults apply to new records only. A recipient starts with neither
            ' residency button checked, while the two employee types start as resident.
            If RdbEmployee.Checked Then
                If My.Settings.G_DeducteeID = "" Then
                    RdbResident.Checked = True
                End If
            ElseIf RdbRecipient.Checked Then
                If My.Settings.G_DeducteeID = "" Then
                    RdbResident.Checked = False
                    RdbNonResident.Checked = False
                End If
            ElseIf RdbRecipientandemp.Checked Then
                If My.Settings.G_DeducteeID = "" Then
                    RdbResident.Checked = True
                End If
            End If

            ' Quotes in the id are doubled for the SQL literal, and an empty scalar result is
            ' taken as no transactions. When transactions exist, the deductee type is locked. For
            ' example, with employee checked, employee stays enabled, recipient is disabled at the
            ' recipient-unchecked step, and recipient-and-employee is disabled twice.
            If ClsDLDataManager.GetScalarValue("select DeducteeId from DeducteeTransactionsRevised where deducteeid = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") = "" Then
            Else
                If RdbEmployee.Checked = False Then
                    RdbEmployee.Enabled = False
                End If

                If RdbEmployee.Checked Then
                    RdbEmployee.Enabled = True
                    RdbRecipientandemp.Enabled = False
                End If

                If RdbRecipient.Checked = False Then
                    RdbRecipient.Enabled = False
                End If

                If RdbRecipient.Checked Then
                    RdbRecipient.Enabled = True
                    RdbRecipientandemp.Enabled = False
                End If

                If RdbRecipientandemp.Checked = False Then
                    RdbRecipientandemp.Enabled = False
                End If
                If RdbRecipientandemp.Checked Then
                    RdbRecipientandemp.Enabled = True
                    RdbRecipient.Enabled = False
                    RdbEmployee.Enabled = False
                End If
            End If
            ' TextBox1 is laid over DTP_DOB when the birth date looks unset: RadioButton1 is
            ' checked, the text is empty, or it matches one of the two marker dates. In that
            ' branch it is shown only for new records. Otherwise it is shown when the picker holds
            ' today's date.
            If RadioButton1.Checked Or DTP_DOB.Text = "" Or DTP_DOB.Text = "01/04/1952" Or DTP_DOB.Text = "01/01/1900" Then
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

            ' TextBox2 covers the retirement picker on the same terms, without the new-record
            ' condition. Its size is set again afterwards whichever branch ran.
            If DTP_Retirement.Text = "" Or DTP_Retirement.Text = "01/01/1900" Then
                TextBox2.Height = DTP_Retirement.Height
                TextBox2.Width = DTP_Retirement.Width
                TextBox2.Visible = True
            Else
                TextBox2.Visible = False
            End If
            TextBox2.Height = DTP_Retirement.Height
            TextBox2.Width = DTP_Retirement.Width


            TextBox1.Height = DTP_DOB.Height
            TextBox1.Width = DTP_DOB.Width
            ' The address parts are joined with single spaces, so empty parts leave runs of
            ' spaces. Trim only removes those at the ends.
            Dim contatena As String = String.Format("{0} {1} {2} {3} {4} {5} {6}", Me.txtFlat_Door_Block.Text, _
                                                             Me.txt_Prem_Building.Text, _
                                                             Me.txt_Road_Street_Lane.Text, _
                                                             Me.txt_Area_Locality.Text, _
                                                             Me.txt_Town_City_Dist.Text, _
                                                             Me.CmbState.SelectedValue, _
                                                             Me.TextBoxPIN.Text).Trim()

' Each Replace pass shortens a run of spaces but may not finish it. For example, "A   B" (three
' spaces) becomes "A  B" and then "A B", so the jump repeats until no double space is left.
TraitementDebut:
1:
            contatena = contatena.Replace("  ", " ")
            If contatena.Contains("  ") Then
                GoTo TraitementDebut
            End If
            ' String.Equals compares ordinally and case-sensitively, unlike the = comparisons in
            ' this file. The box is ticked only on an exact match with SameAddress.
            If String.Equals(contatena, SameAddress) Then
                Me.chkSameAddress.Checked = True
            End If
        Catch ex As Exception
            ' Any failure during load skips the rest of the setup, shows the generic message and
            ' logs the exception.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the save/cancel panel below whichever block is now last and sizes the form to it. For
    ''' example, an employee group with top 200 and height 250 puts the panel at 460, and the form
    ''' height becomes 460 plus the panel height plus 30.
    ''' </summary>
    Private Sub GroupBoxEmployeeInfo_VisibleChanged(sender As System.Object, e As System.EventArgs)

        If GroupBoxEmployeeInfo.Visible Then
            PanelSaveCancel.Top = GroupBoxEmployeeInfo.Top + GroupBoxEmployeeInfo.Height + 10
        Else
            GroupBox2.Top = txtDedContactNo.Top + txtDedContactNo.Height
            PanelSaveCancel.Top = GroupBox2.Top + GroupBox2.Height
        End If

        Me.Height = PanelSaveCancel.Top + PanelSaveCancel.Height + 30

    End Sub

    ''' <summary>
    ''' The type checks are not exclusive blocks. The Else below belongs to the employee test, so
    ''' the residency and PAN logic runs for the recipient type, the combined type, and when nothing
    ''' is checked.
    ''' </summary>
    Private Sub RadioButtonRecipientandemp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If RdbRecipient.Checked = True Then
            CheckValidationFor_Desig = True
            Me.GroupBoxEmployeeInfo.Visible = False
            Me.CmbRecipientType.Visible = True
            Me.LabelRecipientType.Visible = True
            SplitContainer1.Panel2Collapsed = True
            RdbResident.Checked = False
            RdbNonResident.Checked = False

            GroupBox2.Visible = True

        End If

        ' Employee hides the recipient-type combo and all non-resident fields, and forces
        ' resident.
        If RdbEmployee.Checked = True Then
            CheckValidationFor_Desig = False
            Me.CmbRecipientType.Visible = False
            Me.LabelRecipientType.Visible = False
            Me.GroupBoxEmployeeInfo.Visible = True
            SplitContainer1.Panel2Collapsed = True
            RdbResident.Checked = True
            RdbNonResident.Checked = False

            Me.lblDedAddress.Visible = False
            Me.lblDedContactNo.Visible = False
            Me.lblDedTIN.Visible = False
            Me.txtDedContactNo.Visible = False
            Me.txtDedAddress.Visible = False
            Me.txtDedTIN.Visible = False
            Me.chkSameAddress.Visible = False
            GroupBox2.Visible = True
        Else
            ' The combined type shows both the employee group and the recipient-type combo.
            If RdbRecipientandemp.Checked = True Then
                CheckValidationFor_Desig = False
                Me.GroupBoxEmployeeInfo.Visible = True
                Me.CmbRecipientType.Visible = True
                Me.LabelRecipientType.Visible = True
                SplitContainer1.Panel2Collapsed = True
                GroupBox2.Visible = True


            End If

            ' This overrides the cleared residency set for a plain recipient. For example,
            ' cmbresStatus at index 0 checks non-resident, while index 1 or no selection checks
            ' resident.
            If cmbresStatus.SelectedIndex = 1 Or cmbresStatus.SelectedIndex = -1 Then
                RdbResident.Checked = True
                RdbNonResident.Checked = False
            Else
                RdbResident.Checked = False
                RdbNonResident.Checked = True
            End If


            ' A blank PAN or one of the three placeholders (matched in any case) allows the extra
            ' non-resident fields, but only when IsSelectedRectType is set.
            If TextBoxPANNo.Text.Trim().Length = 0 Or (TextBoxPANNo.Text.Trim() = "PANNOTAVBL".Trim()) Or TextBoxPANNo.Text.Trim() = "PANINVALID" Or TextBoxPANNo.Text.Trim() = "PANAPPLIED" Then
                ' An exception here, such as from an empty SelectedValue, is ignored and the field
                ' visibility stays as it was.
                Try
                    If IsSelectedRectType Then
                        RecptType1 = CmbRecipientType.SelectedValue.ToString()
                        ' Recipient types in this list show the address, contact, TIN and
                        ' same-address controls; any other type hides them.
                        Select Case RecptType1
                            'condition changed for form 27Q issue
                            Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution", "Individual", "Non-Resident HUF", "Firm", "Non-Resident", "Co-operative Society", "Local Authority"
                                Me.lblDedAddress.Visible = True
                                Me.lblDedContactNo.Visible = True
                                Me.lblDedTIN.Visible = True
                                Me.txtDedContactNo.Visible = True
                                Me.txtDedAddress.Visible = True
                                Me.txtDedTIN.Visible = True
                                Me.chkSameAddress.Visible = True

                            Case Else
                                Me.lblDedAddress.Visible = False
                                Me.lblDedContactNo.Visible = False
                                Me.lblDedTIN.Visible = False
                                Me.txtDedContactNo.Visible = False
                                Me.txtDedAddress.Visible = False
                                Me.txtDedTIN.Visible = False
                                Me.chkSameAddress.Visible = False

                        End Select
                    End If
                Catch ex As Exception

                End Try

            Else
                ' A real PAN always hides the non-resident fields.
                Me.lblDedAddress.Visible = False
                Me.lblDedContactNo.Visible = False
                Me.lblDedTIN.Visible = False
                Me.txtDedContactNo.Visible = False
                Me.txtDedAddress.Visible = False
                Me.txtDedTIN.Visible = False
                Me.chkSameAddress.Visible = False

            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns True when the entered PAN already exists for the organisation, after showing a
    ''' message, and False otherwise. Placeholder PANs are never checked, so any number of deductees
    ''' may share them. The query is built from the cleaned PAN, the organisation and the current
    ''' deductee id.
    ''' </summary>
    Private Function CheckPanAvailability() As Boolean
        Dim isDuplicate As Boolean = False
        If Not (TextBoxPANNo.Text.Trim() = "PANNOTAVBL".Trim() Or TextBoxPANNo.Text.Trim() = "PANINVALID" Or TextBoxPANNo.Text.Trim() = "PANAPPLIED") Then
            If GetCompare(ClsDLDataManager.ReturnQueryStr("PAN", getText(TextBoxPANNo.Text), My.Settings.gCurrentOrgID, My.Settings.G_DeducteeID, "", "", False, ""), getText(TextBoxPANNo.Text), True, False) Then
                ShowMessage("Duplicate entry for PAN Already Exists" & vbCrLf & "Kindly Enter another PAN Number", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                isDuplicate = True
            End If
        End If
        Return isDuplicate
    End Function

    ''' <summary>
    ''' Copies every control value into objDeducteeRevised, so the controls must already hold the
    ''' user's input. Val turns non-numeric text into its leading number or 0: "123abc" gives 123
    ''' and "" gives 0.
    ''' </summary>
    Private Sub __Set_Properties_Values()
        objDeducteeRevised.D_Gender = cmbGenderOfDeductee.SelectedIndex
        ' The recipient type is stored as its list position, not as its text.
        objDeducteeRevised.D_RecptType = Val(CmbRecipientType.SelectedIndex)
        objDeducteeRevised.D_DateofBirth = DTP_DOB.Value
        objDeducteeRevised.D_DateofJoining = DTP_WithCurrentEmplr.Value 'Date Joining
        objDeducteeRevised.D_DeducteeCode = Val(Me.txtDetucteeCode.Text.Trim())

        Dim tnametrim As String = Me.txtName.Text.Trim()
        ' Runs of whitespace in the name collapse to one space, so "Ram   Kumar" is stored as "Ram
        ' Kumar". IgnoreCase has no effect on this pattern.
        If tnametrim.Trim().Length > 0 Then
            tnametrim = Regex.Replace(tnametrim, "\s+", " ", RegexOptions.IgnoreCase)
        End If
        objDeducteeRevised.D_Name = tnametrim

        objDeducteeRevised.D_PAN = UCase(Me.TextBoxPANNo.Text.Trim())
        objDeducteeRevised.D_PinCode = Val(Me.TextBoxPIN.Text.Trim())
        objDeducteeRevised.D_Area = Me.txt_Area_Locality.Text.Trim()
        objDeducteeRevised.D_Building = Me.txt_Prem_Building.Text.Trim()
        objDeducteeRevised.D_Road = Me.txt_Road_Street_Lane.Text.Trim()
        objDeducteeRevised.D_Town = Me.txt_Town_City_Dist.Text.Trim()
        objDeducteeRevised.D_Designation = Me.txtDesigOfEmp.Text.Trim()
        objDeducteeRevised.D_EmailId = Me.txtEmailOfDeductee.Text.Trim()
        objDeducteeRevised.D_FatherName = Me.txtFatherName.Text.Trim()
        objDeducteeRevised.D_FlatNo = Me.txtFlat_Door_Block.Text.Trim()
        objDeducteeRevised.D_RetirementDate = Me.DTP_Retirement.Value
        objDeducteeRevised.D_DedAddress = Me.txtDedAddress.Text.Trim()
        objDeducteeRevised.D_DedContact = Val(Me.txtDedContactNo.Text.Trim())
        objDeducteeRevised.D_DedTIN = Me.txtDedTIN.Text.Trim()
        'Code For Checking Deductee Gender
        If cmbGenderOfDeductee.SelectedIndex = 0 Then
            objDeducteeRevised.D_Gender = 0
        Else
            objDeducteeRevised.D_Gender = 1
        End If

        ' The state is stored as a value looked up from the list position plus one. For example,
        ' the third state (index 0-based 2) sends "3", and no selection (-1) sends "0".
        Dim order As String = ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("getStateOrder", CStr(CmbState.SelectedIndex + 1), "", "", "", "", True, ""))
        objDeducteeRevised.D_State = order
    End Sub


End Class
