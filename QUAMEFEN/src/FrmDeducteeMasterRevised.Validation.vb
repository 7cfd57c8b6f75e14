' Validates the deductee form before it is saved. The Validate button clears the error and warning
' grids, then SetAllErrors runs the duplicate-code check, ValidationCheck and the date and
' residency rules. Each failure is written both to an error provider beside its control and,
' through setError, as a row in LstError. The layout then either collapses or opens the error
' panel. Whether the deductee is a recipient, an employee or both decides which date rules apply.
' The FirstTimeLoadRevised flag stops value-changed handlers from writing into objDeducteeRevised
' or filling default dates until it is cleared.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GenricClass
Imports DataAccessLayer.ClsDLDeductee
Imports Telerik.WinControls.UI

Partial Public Class FrmDeducteeMasterRevised
    Inherits RadForm

    Public RTypeRevised As New GenricClass.RecipientType
    ''' <summary>
    ''' Built from the saved deductee and organisation IDs in My.Settings when the form instance is
    ''' created. The date handlers and SetAllErrors write directly into this object, so validation
    ''' also changes its fields.
    ''' </summary>
    Public objDeducteeRevised As New DataAccessLayer.ClsDLDeductee(My.Settings.G_DeducteeID, My.Settings.gCurrentOrgID, True)
    Public stRevised As New GenricClass.State
    ''' <summary>
    ''' Holds seven providers, indexes 0 to 6, which ValidationCheck reads by
    ''' RevisedDeducteeErrorEnum value. ErrorProvider1 is a separate provider used for the date and
    ''' residency errors.
    ''' </summary>
    Public ErrProvRevised(6) As System.Windows.Forms.ErrorProvider
    Public errorstateRevised As Boolean = False
    ''' <summary>
    ''' While True, the date ValueChanged handlers skip updating objDeducteeRevised, and the age
    ''' radio buttons do not overwrite the dates. This lets the form be filled without triggering
    ''' those writes.
    ''' </summary>
    Public FirstTimeLoadRevised As Boolean = True
    Public dtflagRevised As Boolean = True
    Public FromTransRevised As Boolean = False
    Public RecptType1 As String = ""
    Public SameAddress As String = ""
    Public IsSelectedRectType As Boolean = False
    Public CheckValidationFor_Desig As Boolean = False

    Public Sub New()
        InitializeComponent()
        'This tip tells .NET to use double buffering and helps prevent the flickering that can occur when redrawing this control.
        Dim style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' Adds the composited flag with Or, so any extended styles the window already has are
        ' kept. Reading Me.Handle here makes sure the window handle exists before the style is
        ' changed.
        style = style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, style)
    End Sub

    Private Sub Panhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panhelp.Click
        ' And does not short-circuit here, so all three comparisons are evaluated. Option Compare
        ' Text already makes them case-insensitive. Blank text and the two placeholder values skip
        ' the verification dialog with no message.
        If TextBoxPANNo.Text.Trim.Length > 0 And TextBoxPANNo.Text.Trim.ToUpper <> "PANNOTAVBL" And TextBoxPANNo.Text.Trim.ToUpper <> "PANAPPLIED" Then
            Dim FirstName As String
            Dim MiddleName As String
            Dim LastName As String
            Dim SplitDeducteeName() As String
            SplitDeducteeName = Split(txtName.Text.Trim, " ")
            FirstName = ""
            MiddleName = ""
            LastName = ""
            ' The first word becomes the first name and the last word becomes the last name. Any
            ' words between them are joined with single spaces to form the middle name. For
            ' example, "A B C D" gives "A", "B C" and "D". A one-word name matches Case 0 first,
            ' so it becomes only the first name and the last name stays empty.
            For z As Integer = 0 To SplitDeducteeName.Length - 1
                Select Case z
                    Case 0
                        FirstName = SplitDeducteeName(z).ToString
                    Case SplitDeducteeName.Length - 1
                        LastName = SplitDeducteeName(z).ToString
                    Case Else
                        If Len(Trim(MiddleName)) = 0 Then
                            MiddleName = SplitDeducteeName(z).ToString
                        Else
                            MiddleName = MiddleName & " " & SplitDeducteeName(z).ToString
                        End If
                End Select
            Next z
            ' Runs the dialog modally with this form as owner. It is disposed right after it
            ' closes, because ShowDialog does not free the form.
            Dim obj As New frmPanverification(TextBoxPANNo.Text.Trim, FirstName, MiddleName, LastName, Me, True, "")
            obj.ShowDialog(Me)
            obj.Dispose()
        Else

        End If
    End Sub
    Private Sub DTP_DOB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' KeyChar Enter is character 13, the same number as Keys.Enter, so pressing Enter moves
        ' focus to the gender combo.
        If Asc(e.KeyChar) = Keys.Enter Then cmbGenderOfDeductee.Focus()
    End Sub
    Private Sub DTP_DOB_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Fails when the birth date is today or later, or is on or after the joining date. A
        ' recipient-only deductee never shows this error.
        If DTP_DOB.Value >= Now() Or DTP_DOB.Value >= DTP_WithCurrentEmplr.Value Then
            If RdbRecipient.Checked = True Then
                ErrorProvider1.SetError(DTP_DOB, "")
            Else
                ErrorProvider1.SetError(DTP_DOB, "Date of Birth should be less than current date or Date of joining")

            End If
        Else
            ErrorProvider1.SetError(DTP_DOB, "")
        End If
    End Sub
    Private Sub DTP_DOB_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If FirstTimeLoadRevised = False Then objDeducteeRevised.D_DateofBirth = DTP_DOB.Value
            dtflagRevised = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub DTP_WithCurrentEmplr_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        If TextBox1.Text <> "" Then
            ' Copies the manually typed birth date into the picker first, so the comparison below
            ' uses what the user entered in TextBox1.
            DTP_DOB.Value = CDate(TextBox1.Text)
        End If
        If DTP_WithCurrentEmplr.Value <= DTP_DOB.Value Then
            If RdbRecipient.Checked = True Then
                ErrorProvider1.SetError(DTP_WithCurrentEmplr, "")
            Else
                ErrorProvider1.SetError(DTP_WithCurrentEmplr, "Date of Joining can not be less than or equal to Date of Birth")
            End If
        Else
            ErrorProvider1.SetError(DTP_WithCurrentEmplr, "")
        End If
    End Sub
    Private Sub DTP_WithCurrentEmplr_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Both branches store the same value. The recipient setting does not change what is
            ' saved here.
            If FirstTimeLoadRevised = False Then
                If RdbRecipient.Checked = True Then
                    objDeducteeRevised.D_DateofJoining = DTP_WithCurrentEmplr.Value
                Else
                    objDeducteeRevised.D_DateofJoining = DTP_WithCurrentEmplr.Value
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Function ValidationCheck() As Boolean
        ' Every check below runs even after an earlier one fails, so all problems are listed in
        ' one pass. The function name is used as the return value.
        ValidationCheck = True
        ' A True result from SetControlerror is treated as a failure here. The False argument is
        ' passed for the mandatory fields.
        If SetControlerror(txtDetucteeCode, ErrProvRevised(RevisedDeducteeErrorEnum.SrNumber), False) Then
            setError("Sr. number of Deductee is mandatory", "txtDetucteeCode")
            ValidationCheck = False

        End If

        If SetControlerror(txtName, ErrProvRevised(RevisedDeducteeErrorEnum.Name), False) Then

            setError("Deductee Name is mandatory", "txtName")
            ValidationCheck = False
        End If
        If SetControlerror(TextBoxPANNo, ErrProvRevised(RevisedDeducteeErrorEnum.PAN), False) = True Then
            setError("Invalid PAN Format,enter PAN in correct format eg:-ASDFG1234A", "TextBoxPANNo")
            ValidationCheck = False
        End If
        If RdbRecipient.Checked = False Then
            ' The designation check is only reached for employees. The third argument therefore
            ' always passes False into SetControlerror here.
            If SetControlerror(txtDesigOfEmp, ErrProvRevised(RevisedDeducteeErrorEnum.Designation), RdbRecipient.Checked) Then

                setError("Designation of Deductee is mandatory", "txtDesigOfEmp")
                ValidationCheck = False
            End If
        Else
            ' For a recipient-only deductee, any old designation error left from an earlier
            ' employee choice is removed.
            ErrProvRevised(RevisedDeducteeErrorEnum.Designation).SetError(txtDesigOfEmp, "")
        End If

        ' The PIN check only sets its own provider. Its result does not change the return value,
        ' and no row is added to LstError.
        SetControlerror(TextBoxPIN, ErrProvRevised(RevisedDeducteeErrorEnum.PIN), True)
        ' Now() includes the time of day, so a birth date earlier today passes here. SetAllErrors
        ' compares against Today.Date and still rejects it.
        If DTP_DOB.Value >= Now() And Not RdbRecipient.Checked Then
            ErrorProvider1.SetError(DTP_DOB, "Date of Birth can not be greater than current date")

            setError("Date of Birth can not be greater than current date", "DTP_DOB")
            ValidationCheck = False
        Else
            ErrorProvider1.SetError(DTP_DOB, "")
        End If
        ' Only strictly earlier joining dates fail here. Equal dates are rejected separately in
        ' SetAllErrors.
        If DTP_WithCurrentEmplr.Value < DTP_DOB.Value And Not RdbRecipient.Checked Then
            ErrorProvider1.SetError(DTP_WithCurrentEmplr, "Date of joining cannot be less then date of Birth")

            setError("Date of joining cannot be less then date of Birth", "DTP_WithCurrentEmplr")
            ValidationCheck = False
        Else
            ErrorProvider1.SetError(DTP_WithCurrentEmplr, "")
        End If
    End Function
    Private Sub cmbGenderOfDeductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) = Keys.Enter Then Me.txtDesigOfEmp.Focus()
    End Sub
    Private Sub cmbGenderOfDeductee_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        RadioButton1.Focus()
    End Sub
    ''' <summary>
    ''' An empty errorDesc adds no error row, so a caller can log only a warning. Column 1 stores
    ''' the control name, and these names match the cases in Setfocus.
    ''' </summary>
    Private Sub setError(ByVal errorDesc As String, ByVal controlName As String, Optional ByVal WarningDesc As String = "")
        Dim dec As Integer
        If Len(errorDesc) > 0 Then
            ' Raising RowCount appends a blank row. The new last index, RowCount minus 1, is then
            ' filled.
            LstError.RowCount += 1
            dec = LstError.RowCount - 1
            LstError.Rows.Item(dec).Cells(0).Value = errorDesc
            LstError.Rows.Item(dec).Cells(1).Value = controlName
        End If
        If Len(WarningDesc) > 0 Then
            lstWarning.RowCount += 1
            dec = lstWarning.RowCount - 1
            lstWarning.Rows.Item(dec).Cells(0).Value = WarningDesc
            lstWarning.Rows.Item(dec).Cells(1).Value = controlName
        End If
    End Sub
    Private Sub clearError()
        If LstError.RowCount > 0 Then LstError.Rows.Clear()
        If lstWarning.RowCount > 0 Then lstWarning.Rows.Clear()
    End Sub
    ''' <summary>
    ''' SetAllErrors returns True when something failed, so the False branch is the success path.
    ''' </summary>
    Private Sub BtnValidation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValidation.Click
        'Clear the error and warning list
        clearError()
        'if all validation have no error 
        If SetAllErrors() = False Then
            'hide the listbox
            If RdbEmployee.Checked = True Or RdbRecipientandemp.Checked = True Then
                ' On success, the form shrinks to one fixed height per deductee type, and the
                ' error panel is collapsed. If no type is selected, the height stays unchanged.
                Me.Height = 545
            ElseIf RdbRecipient.Checked = True Then
                Me.Height = 450
            End If
            SplitContainer1.Panel2Collapsed = True
            ShowMessage("Validation succesfully completed", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            ErrorProvider1.Clear()
            Me.BringToFront()

        Else
            If RdbEmployee.Checked = True Or RdbRecipientandemp.Checked = True Then
                ' Makes the form taller and moves the splitter, so the error grid in Panel2 shows
                ' below the input area.
                Me.Height = 669
                SplitContainer1.SplitterDistance = 495
            ElseIf RdbRecipient.Checked = True Then
                Me.Height = 550
                SplitContainer1.SplitterDistance = 336
            End If


            SplitContainer1.Panel2Collapsed = False
            SplitContainer1.Panel2.Show()
            Me.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Returns True when at least one rule failed, the opposite of ValidationCheck. Each check sets
    ''' the flag without stopping, so the error grid gets every failure from this pass.
    ''' </summary>
    Private Function SetAllErrors() As Boolean
        Dim flag As Boolean = False
        ' A True result from the duplicate-code check counts as an error.
        If __check_Dupli_DeducteeCode() = True Then
            flag = True
        End If
        If ValidationCheck() = False Then
            flag = True
        End If

        ' Residency rules only apply when the current financial year is 2017 or later. For earlier
        ' years, the resident fields are neither checked nor cleared.
        If gCurrentFinyear >= 2017 Then
            If RdbRecipient.Checked = True Or RdbRecipientandemp.Checked = True Then

                ' Index 0 stores "Y" and index 1 stores "N". Anything else, such as -1 with
                ' nothing selected, is reported as mandatory.
                If cmbresStatus.SelectedIndex = 0 Then

                    objDeducteeRevised.D_IsDeducteeResident = "Y"
                    ErrorProvider1.SetError(cmbresStatus, "")
                ElseIf cmbresStatus.SelectedIndex = 1 Then
                    objDeducteeRevised.D_IsDeducteeResident = "N"
                    ErrorProvider1.SetError(cmbresStatus, "")
                Else
                    ErrorProvider1.SetError(cmbresStatus, "Deductee resident status is mandatory")
                    setError("Deductee resident status is mandatory", "cmbresStatus")
                    flag = True
                End If
                ' Permanent establishment is asked only when the deductee is non-resident (index 0).
                If cmbresStatus.SelectedIndex = 0 Then
                    ' Only checked when resident status index is 0, the choice that stores "Y"
                    ' above. Index 1 leaves any earlier D_PermanentEstablishment value on the
                    ' object unchanged.
                    If cmbPermanentestablishment.SelectedIndex = 0 Then
                        objDeducteeRevised.D_PermanentEstablishment = "Y"

                        ErrorProvider1.SetError(cmbPermanentestablishment, "")
                    ElseIf cmbPermanentestablishment.SelectedIndex = 1 Then
                        objDeducteeRevised.D_PermanentEstablishment = "N"
                        ErrorProvider1.SetError(cmbPermanentestablishment, "")

                    Else

                        ErrorProvider1.SetError(cmbPermanentestablishment, "Permanent establishment is mandatory")
                        setError("Permanent establishment is mandatory", "cmbPermanentestablishment")
                        flag = True
                    End If
                End If
            Else
                ' For employee-only deductees, both residency fields are blanked on the object,
                ' and any errors left from an earlier choice are cleared.
                objDeducteeRevised.D_IsDeducteeResident = ""
                objDeducteeRevised.D_PermanentEstablishment = ""
                ErrorProvider1.SetError(cmbresStatus, "")
                ErrorProvider1.SetError(cmbPermanentestablishment, "")

            End If
        End If
        'if deductee or both is selected only condition for
        If RdbRecipient.Checked = False Then
            ' Compared with midnight today, so any birth date today is rejected. For example, a
            ' value of today at 10:00 is greater than or equal to Today.Date.
            If DTP_DOB.Value >= Today.Date Then
                ErrorProvider1.SetError(DTP_DOB, "Date of Birth can not be greater than or equal to current date")

                setError("Date of Birth can not be greater than or equal to current date", "DTP_DOB")
                flag = True
            End If
            ' Joining today is allowed here. Only dates after today fail.
            If DTP_WithCurrentEmplr.Value > Today.Date Then
                ErrorProvider1.SetError(DTP_WithCurrentEmplr, "Date of Joining can not be greater than current date")

                setError("Date of Joining can not be greater than current date", "DTP_WithCurrentEmplr")
                flag = True
            End If
            ' Checks exact equality, including the time part. Together with the strict less-than
            ' test in ValidationCheck, this rejects a joining date on or before the birth date.
            If DTP_WithCurrentEmplr.Value = DTP_DOB.Value Then
                If RdbRecipient.Checked = True Then
                    ErrorProvider1.SetError(DTP_WithCurrentEmplr, "")
                Else
                    ErrorProvider1.SetError(DTP_WithCurrentEmplr, "Date of Joining can not be Less than or equal to Date of Birth")
                    setError("Date of Joining can not be Less than or equal to Date of Birth", "DTP_WithCurrentEmplr")
                    flag = True
                End If
            End If

        Else

        End If
        Return flag
    End Function
    Private Sub Setfocus(ByVal ObjName As String)
        ' Option Compare Text makes these case matches ignore case. An unknown name does nothing.
        Select Case ObjName
            Case "txtDetucteeCode"
                txtDetucteeCode.Focus()
                txtDetucteeCode.SelectAll()
            Case "txtName"
                txtName.Focus()
                txtName.SelectAll()
            Case "TextBoxPANNo"
                TextBoxPANNo.Focus()
                TextBoxPANNo.SelectAll()

            Case "TextBoxPIN"
                TextBoxPIN.Focus()
                TextBoxPIN.SelectAll()
            Case "txtEmailOfDeductee"
                txtEmailOfDeductee.Focus()
                txtEmailOfDeductee.SelectAll()
            Case "DTP_DOB"
                DTP_DOB.Focus()
                ' The date pickers have no text to select, so Select is used after Focus in place
                ' of SelectAll.
                DTP_DOB.Select()
            Case "txtDesigOfEmp"
                txtDesigOfEmp.Focus()
            Case "DTP_WithCurrentEmplr"
                DTP_WithCurrentEmplr.Focus()
                DTP_WithCurrentEmplr.Select()
        End Select
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)

    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        ' Copies only while the PAN box has focus and some text is selected.
        If TextBoxPANNo.Focused = True AndAlso TextBoxPANNo.SelectedText <> "" Then
            Clipboard.SetText(TextBoxPANNo.SelectedText)
        End If
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        ' Pastes only while the PAN box has focus. For any other control, the menu item does
        ' nothing.
        If TextBoxPANNo.Focused = True Then
            TextBoxPANNo.Paste()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim answer As DialogResult
        answer = ShowMessage("Do you want to close the Form", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing)
        If answer = DialogResult.Yes Then

            ' The edit-deductee form is enabled again before this form closes, so the user can go
            ' back to it. Choosing No leaves both forms as they are.
            FrmEditDeductee.Enabled = True
            Me.Close()

        Else

        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged

        ' Skipped during the first load, so loaded dates are not overwritten. For years after
        ' 2018, the dates come from the year itself. For example, 2020 gives a birth date of
        ' "02/04/1961" and a joining date of "24-12-1990".
        If RadioButton1.Checked = True And FirstTimeLoadRevised = False Then
            Select Case gCurrentFinyear
                Case Is > 2018
                    DTP_DOB.Text = "02/04/" & Convert.ToString(gCurrentFinyear - 59)
                    DTP_WithCurrentEmplr.Text = "24-12-" & Convert.ToString(gCurrentFinyear - 30)
                Case 2018
                    DTP_DOB.Text = "02-04-1959"
                    DTP_WithCurrentEmplr.Text = "24-12-1988"
                Case 2017
                    DTP_DOB.Text = "02-04-1958"
                    DTP_WithCurrentEmplr.Text = "24-12-1987"

                Case 2016
                    DTP_DOB.Text = "02-04-1957"
                    DTP_WithCurrentEmplr.Text = "24-12-1986"

                Case 2015
                    DTP_DOB.Text = "01-04-1956"
                    DTP_WithCurrentEmplr.Text = "24-12-1985"
                Case 2014
                    DTP_DOB.Text = "01-04-1955"
                    DTP_WithCurrentEmplr.Text = "24-12-1984"
                Case 2013
                    DTP_DOB.Text = "01-04-1954"
                    DTP_WithCurrentEmplr.Text = "24-12-1983"
                Case 2012
                    DTP_DOB.Text = "01-04-1953"
                    DTP_WithCurrentEmplr.Text = "24-12-1982"
                Case Else
                    DTP_DOB.Text = "01-04-1952"
                    DTP_WithCurrentEmplr.Text = "24-12-1981"
            End Select
        End If
        ' This runs whatever the checked state. It shows TextBox1 for manual entry when the picker
        ' text is blank or 01/01/1900, and hides it otherwise.
        If DTP_DOB.Text = "" Or DTP_DOB.Text = "01/01/1900" Then
            TextBox1.Visible = True
            TextBox1.Text = ""

        Else : TextBox1.Visible = False


        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        ' Works the same way as RadioButton1, but sets the birth year 79 years before the
        ' financial year. For example, 2020 gives "02/04/1941". The joining date is the same as
        ' for RadioButton1.
        If RadioButton2.Checked = True And FirstTimeLoadRevised = False Then
            Select Case gCurrentFinyear
                Case Is > 2018
                    DTP_DOB.Text = "02/04/" & Convert.ToString(gCurrentFinyear - 79)
                    DTP_WithCurrentEmplr.Text = "24-12-" & Convert.ToString(gCurrentFinyear - 30)
                Case 2018
                    DTP_DOB.Text = "02-04-1939"
                    DTP_WithCurrentEmplr.Text = "24-12-1988"
                    TextBox1.Visible = False

                Case 2017
                    DTP_DOB.Text = "02-04-1938"
                    DTP_WithCurrentEmplr.Text = "24-12-1987"
                    TextBox1.Visible = False

                Case 2016
                    DTP_DOB.Text = "02-04-1937"
                    DTP_WithCurrentEmplr.Text = "24-12-1986"
                    TextBox1.Visible = False

                Case 2015
                    DTP_DOB.Text = "01-04-1936"
                    DTP_WithCurrentEmplr.Text = "24-12-1985"
                    TextBox1.Visible = False
                Case 2014
                    DTP_DOB.Text = "01-04-1935"
                    DTP_WithCurrentEmplr.Text = "24-12-1984"
                    TextBox1.Visible = False
                Case 2013
                    DTP_DOB.Text = "01-04-1934"
                    DTP_WithCurrentEmplr.Text = "24-12-1983"
                    TextBox1.Visible = False
                Case 2012
                    DTP_DOB.Text = "01-04-1933"
                    DTP_WithCurrentEmplr.Text = "24-12-1982"
                    TextBox1.Visible = False
                Case Else
                    DTP_DOB.Text = "01-04-1932"
                    DTP_WithCurrentEmplr.Text = "24-12-1981"
                    TextBox1.Visible = False
            End Select
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        ' Uses the same year offsets as RadioButton2, but one day earlier. For years after 2015
        ' the birth date is 01-04, and for 2015 and earlier it is 31-03. For example, 2020 gives
        ' "01/04/1941".
        If RadioButton3.Checked = True And FirstTimeLoadRevised = False Then
            Select Case gCurrentFinyear
                Case Is > 2018
                    DTP_DOB.Text = "01/04/" & Convert.ToString(gCurrentFinyear - 79)
                    DTP_WithCurrentEmplr.Text = "24-12-" & Convert.ToString(gCurrentFinyear - 30)
                    TextBox1.Visible = False
                Case 2018
                    DTP_DOB.Text = "01-04-1939"
                    DTP_WithCurrentEmplr.Text = "24-12-1988"
                    TextBox1.Visible = False
                Case 2017
                    DTP_DOB.Text = "01-04-1938"
                    DTP_WithCurrentEmplr.Text = "24-12-1987"
                    TextBox1.Visible = False

                Case 2016
                    DTP_DOB.Text = "01-04-1937"
                    DTP_WithCurrentEmplr.Text = "24-12-1986"
                    TextBox1.Visible = False

                Case 2015
                    DTP_DOB.Text = "31-03-1936"
                    DTP_WithCurrentEmplr.Text = "24-12-1985"
                    TextBox1.Visible = False
                Case 2014
                    DTP_DOB.Text = "31-03-1935"
                    DTP_WithCurrentEmplr.Text = "24-12-1984"
                    TextBox1.Visible = False
                Case 2013
                    DTP_DOB.Text = "31-03-1934"
                    DTP_WithCurrentEmplr.Text = "24-12-1983"
                    TextBox1.Visible = False
                Case 2012
                    DTP_DOB.Text = "31-03-1933"
                    DTP_WithCurrentEmplr.Text = "24-12-1982"
                    TextBox1.Visible = False
                Case Else
                    DTP_DOB.Text = "31-03-1932"
                    DTP_WithCurrentEmplr.Text = "24-12-1981"
                    TextBox1.Visible = False
            End Select
        End If
    End Sub

    Private Sub RadioButton3_Leave(sender As Object, e As EventArgs) Handles RadioButton3.Leave
        ' Leaving the radio buttons moves focus RadioButton1, then RadioButton2, then
        ' RadioButton3, then DTP_DOB, whichever way the user left them.
        Me.DTP_DOB.Focus()

    End Sub

    Private Sub RadioButton1_Leave(sender As Object, e As EventArgs) Handles RadioButton1.Leave
        Me.RadioButton2.Focus()

    End Sub

    Private Sub RadioButton2_Leave(sender As Object, e As EventArgs) Handles RadioButton2.Leave
        Me.RadioButton3.Focus()

    End Sub

    Private Sub DTP_Retirement_Leave(sender As Object, e As EventArgs) Handles DTP_Retirement.Leave
        BtnValidation.Focus()
    End Sub

    Private Sub TextBox1_Leave(sender As Object, e As EventArgs) Handles TextBox1.Leave

        If TextBox1.Text <> "" Then
            Try


                ' Text that CDate cannot convert raises an exception here, and the Catch block
                ' then clears the box and puts focus back. A good date is assigned as a string and
                ' converted to the picker's Date value.
                If IsDate(CDate(TextBox1.Text)) = True Then

                    DTP_DOB.Value = TextBox1.Text
                Else
                    ShowMessage("Please enter the valid date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    TextBox1.Text = ""
                    Exit Sub
                End If
            Catch ex As Exception

                ShowMessage("Please enter valid date.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                TextBox1.Text = ""
                TextBox1.Focus()
            End Try
        End If
    End Sub

    Private Sub TextBox2_Leave(sender As Object, e As EventArgs) Handles TextBox2.Leave

        If TextBox2.Text <> "" Then
            Try

                If IsDate(CDate(TextBox2.Text)) = True Then


                    ' Works the same way as TextBox1_Leave, but the typed date goes to the
                    ' retirement picker.
                    Me.DTP_Retirement.Value = TextBox2.Text


                Else
                    ShowMessage("Please enter the valid date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    TextBox2.Text = ""
                    Exit Sub
                End If
            Catch ex As Exception

                ShowMessage("Please enter valid date.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                TextBox2.Text = ""
                TextBox2.Focus()
            End Try
        End If
    End Sub

    Private Sub TextBoxPANNo_TextChanged(sender As Object, e As EventArgs)
        ' The button caption depends only on whether the PAN box is empty. Whitespace-only text
        ' counts as non-empty.
        If TextBoxPANNo.Text = "" Then
            Panhelp.Text = "F"
        Else
            Panhelp.Text = "V"
        End If
    End Sub

    Private Sub LstError_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles LstError.ContextMenuOpening
        ' Stops the context menu only when the row header cell is right-clicked. Data cells still
        ' show it.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

End Class
