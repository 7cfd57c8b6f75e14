' Validates the deductee entry form, lists each problem in an error or warning grid, and pre-fills
' birth and joining dates from the chosen age category and the current financial year.
' BtnValidation_Click clears both grids, then SetAllErrors runs the duplicate-code check,
' ValidationCheck and its own resident-status and date rules. Each failure sets an ErrorProvider1
' icon and calls setError, which stores the message with the name of the control at fault.
' Double-clicking a grid row hands that name back to Setfocus. Option Compare Text makes every
' string comparison here case-insensitive, including the Select Case on control names and the
' tests on date text.
Option Compare Text

Imports DataAccessLayer
Imports GenricClass
Imports LicenseModule
Imports System.Drawing.SystemIcons
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Management

Partial Public Class FrmDeducteeMaster
    Inherits Telerik.WinControls.UI.RadForm

    Dim RType As New RecipientType
    ''' <summary>
    ''' Built by the field initializer from the deductee and organisation IDs in settings when the
    ''' form is constructed, so changing those settings afterwards does not rebuild it; SetAllErrors
    ''' writes the resident and permanent-establishment flags into it.
    ''' </summary>
    Dim objDeductee As New ClsDLDeductee(My.Settings.G_DeducteeID, My.Settings.gCurrentOrgID, False)
    Dim st As New State
    ''' <summary>
    ''' Declared with upper bound 9, so it holds ten slots, indices 0 to 9.
    ''' </summary>
    Dim ErrProv(9) As ErrorProvider
    Dim errorstate As Boolean = False
    ''' <summary>
    ''' Starts True; while it stays True, RadioButton2 and RadioButton3 skip their date pre-fill,
    ''' and RadioButton1 pre-fills only when the settings deductee ID is empty.
    ''' </summary>
    Dim FirstTimeLoad As Boolean = True
    Dim dtflag As Boolean = True
    Friend FromTrans As Boolean = False
    Dim sPanNoVer As String = ""
    Dim SameState As String = ""
    Dim RecptType1 As String = ""
    Dim SameAddress As String = ""
    Dim IsSelectedRectType As Boolean = False
    Public serialNumber As Integer = 0
    Dim CheckValidationFor_Desig As Boolean = False
    Dim tl As New ToolTip

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

#Region "Validation"

    ''' <summary>
    ''' Either description may be empty, and each non-empty one adds its own row, so one call can
    ''' write to both grids; the control name in column 1 is what the double-click handlers later
    ''' pass to Setfocus.
    ''' </summary>
    Private Sub setError(ByVal errorDesc As String, ByVal controlName As String, Optional WarningDesc As String = "")

        'To add error in error list
        If Len(errorDesc) > 0 Then
            ' The grid grows by one row, and the new row's index is the old count, e.g. a grid
            ' holding 2 rows becomes 3 rows and the message goes to index 2.
            LstError.RowCount += 1
            Dim index As Integer = LstError.RowCount - 1
            LstError.Rows(index).Cells(0).Value = errorDesc
            LstError.Rows(index).Cells(1).Value = controlName

        End If
        If Len(WarningDesc) > 0 Then
            lstWarning.RowCount += 1

            Dim index As Integer = lstWarning.RowCount - 1
            lstWarning.Rows(index).Cells(0).Value = WarningDesc
            lstWarning.Rows(index).Cells(1).Value = controlName
        End If


    End Sub
    ''' <summary>
    ''' Empties both grids before a new validation pass, so messages from an earlier run are not
    ''' shown again; an empty grid is left untouched.
    ''' </summary>
    Private Sub clearError()


        If LstError.RowCount > 0 Then

            LstError.Rows.Clear()
        End If
        If lstWarning.RowCount > 0 Then

            lstWarning.Rows.Clear()
        End If

    End Sub
    ''' <summary>
    ''' SetAllErrors returns True when at least one rule failed, so False here means the form passed
    ''' validation.
    ''' </summary>
    Private Sub BtnValidation_Click(sender As Object, e As EventArgs) Handles BtnValidation.Click

        'Check all validatio and display error if any
        clearError()
        If SetAllErrors() = False Then
            ' The employee layouts need more height than the recipient-only layout; if none of the
            ' three type buttons is checked, the height stays as it is.
            If RdbEmployee.Checked Or RdbRecipientandemp.Checked Then
                Me.Height = 545
            ElseIf RdbRecipient.Checked Then
                Me.Height = 450
            End If
            SplitContainer1.Panel2Collapsed = True  'Collapse the error/warning grids once validation succeeds.
            ShowMessage("Validation succesfully completed", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Me.BringToFront()

        Else
            ' On failure the form grows and the splitter is moved so the error and warning grids
            ' in Panel2 become visible below the entry fields: 669/495 for employee layouts,
            ' 550/336 for recipient only.
            If RdbEmployee.Checked Or RdbRecipientandemp.Checked Then
                Me.Height = 669
                SplitContainer1.SplitterDistance = 495
            ElseIf RdbRecipient.Checked Then
                Me.Height = 550
                SplitContainer1.SplitterDistance = 336
            End If
            SplitContainer1.Panel2Collapsed = False
            SplitContainer1.Panel2.Show()
            Me.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Returns True if any check failed and False if all passed. Every check runs even after an
    ''' earlier one fails, so one click fills the grids with all problems at once.
    ''' </summary>
    Private Function SetAllErrors() As Boolean

        Dim ErrorCheck As Boolean = False

        ' The duplicate-code check signals a problem with True, while ValidationCheck signals one
        ' with False; both are folded into the same ErrorCheck flag.
        If __check_Dupli_DeducteeCode() = True Then
            ErrorCheck = True
        End If

        If ValidationCheck() = False Then
            ErrorCheck = True
        End If
        ' The resident-status rules apply only from financial year 2017 on, and only when a
        ' recipient type is selected.
        If gCurrentFinyear >= 2017 Then
            If RdbRecipient.Checked Or RdbRecipientandemp.Checked Then
                ' Index 0 maps to "Y" and index 1 to "N"; any other index, such as -1 when nothing
                ' is picked, is reported as missing.
                If cmbresStatus.SelectedIndex = 0 Then
                    objDeductee.D_IsDeducteeResident = "Y"
                    ErrorProvider1.SetError(Me.cmbresStatus, "")
                ElseIf cmbresStatus.SelectedIndex = 1 Then
                    objDeductee.D_IsDeducteeResident = "N"
                    ErrorProvider1.SetError(Me.cmbresStatus, "")
                Else
                    ErrorProvider1.SetError(Me.cmbresStatus, "Deductee resident status is mandatory")
                    setError("Deductee resident status is mandatory", "cmbresStatus")
                    ErrorCheck = True
                End If
                ' Permanent establishment is demanded only when status index 0 ("Y") is chosen;
                ' for "N" or a missing status it is cleared to "" and its icon removed.
                If cmbresStatus.SelectedIndex = 0 Then
                    If cmbPermanentestablishment.SelectedIndex = 0 Then
                        objDeductee.D_PermanentEstablishment = "Y"
                        ErrorProvider1.SetError(Me.cmbPermanentestablishment, "")
                    ElseIf cmbPermanentestablishment.SelectedIndex = 1 Then
                        objDeductee.D_PermanentEstablishment = "N"
                        ErrorProvider1.SetError(Me.cmbPermanentestablishment, "")
                    Else
                        ErrorProvider1.SetError(Me.cmbPermanentestablishment, "Permanent establishment is mandatory")
                        setError("Permanent establishment is mandatory", "cmbPermanentestablishment")
                        ErrorCheck = True
                    End If
                Else
                    objDeductee.D_PermanentEstablishment = ""
                    ErrorProvider1.SetError(Me.cmbPermanentestablishment, "")

                End If
            Else
                ' For employee-only entries, or years before 2017, both flags are blanked and any
                ' leftover icons cleared, so stale values do not reach objDeductee.
                objDeductee.D_IsDeducteeResident = ""
                objDeductee.D_PermanentEstablishment = ""
                ErrorProvider1.SetError(Me.cmbresStatus, "")
                ErrorProvider1.SetError(Me.cmbPermanentestablishment, "")

            End If
        End If

        'Date not grater than or equal to Current Date
        If RdbRecipient.Checked = False Then

            ' Joining on today's date passes this check, while any later date fails.
            If DTP_WithCurrentEmplr.Value > Today.Date Then
                ErrorProvider1.SetError(Me.DTP_WithCurrentEmplr, "Date of Joining can not be greater than current date")
                setError("Date of Joining can not be greater than current date", "DTP_WithCurrentEmplr")
                ErrorCheck = True
            End If
            ' Uses >= so a birth date equal to today also fails, unlike the joining-date check
            ' above.
            If DTP_DOB.Value >= Today.Date Then
                ErrorProvider1.SetError(Me.DTP_DOB, "Date of Birth can not be greater than or equal to current date")
                setError("Date of Birth can not be greater than or equal to current date", "DTP_DOB")
                ErrorCheck = True
            End If
            ' Joining on the same day as birth counts as an error, as does any earlier joining
            ' date.
            If DTP_WithCurrentEmplr.Value <= DTP_DOB.Value Then
                If RdbRecipient.Checked = True Then
                    ErrorProvider1.SetError(Me.DTP_WithCurrentEmplr, "")
                Else
                    ErrorProvider1.SetError(Me.DTP_WithCurrentEmplr, "Date of Joining can not be Less than or equal to Date of Birth")
                    setError("Date of Joining can not be Less than or equal to Date of Birth", "DTP_WithCurrentEmplr")
                    ErrorCheck = True
                End If
            End If

        End If

        Return ErrorCheck
    End Function

#End Region

    ''' <summary>
    ''' Matches the control names stored by setError; a name with no case here, such as
    ''' cmbresStatus, leaves focus unchanged. Text boxes also select their contents so the user can
    ''' retype at once.
    ''' </summary>
    Private Sub Setfocus(ByVal ObjName As String)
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
                DTP_DOB.Select()
            Case "txtDesigOfEmp"
                txtDesigOfEmp.Focus()
            Case "DTP_WithCurrentEmplr"
                DTP_WithCurrentEmplr.Focus()
                DTP_WithCurrentEmplr.Select()
        End Select
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)

    End Sub



    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        ' Clipboard.SetText throws on an empty string, so copying happens only when the PAN box
        ' has focus and a non-empty selection.
        If TextBoxPANNo.Focused AndAlso TextBoxPANNo.SelectedText <> "" Then
            Clipboard.SetText(TextBoxPANNo.SelectedText)
        End If
    End Sub


    ''' <summary>
    ''' Pastes only into the PAN box, and only while it holds focus.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        If TextBoxPANNo.Focused Then
            TextBoxPANNo.Paste()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        ' The default button is No, so pressing Enter does not close the form; FrmEditDeductee is
        ' re-enabled before this form closes and is disposed.
        If ShowMessage("Do you want to close the Form", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.Yes Then
            FrmEditDeductee.Enabled = True
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged

        ' Uses non-short-circuit And/Or. While editing an existing deductee, the first load keeps
        ' the stored dates; after load, or for a new deductee, picking this category overwrites
        ' both dates.
        If RadioButton1.Checked = True And (FirstTimeLoad = False Or My.Settings.G_DeducteeID = "") Then
            ' Birth year is the financial year minus 59. For 2025 that gives 1966, and for 2015 it
            ' gives 1956, where the day moves from 02-04 to 01-04. Joining year is the financial
            ' year minus 30, as in 2025 to 1995; from 2025 on both are worked out (2026: 1967, the
            ' date the load shows, and 1996). Years below 2012 fall to Case Else (1952/1981).
            Select Case gCurrentFinyear
                Case Is > 2024
                    DTP_DOB.Text = "02-04-" & Convert.ToString(gCurrentFinyear - 59)
                    DTP_WithCurrentEmplr.Text = "24-12-" & Convert.ToString(gCurrentFinyear - 30)
                Case 2024
                    DTP_DOB.Text = "02-04-1965"
                    DTP_WithCurrentEmplr.Text = "24-12-1994"
                Case 2023
                    DTP_DOB.Text = "02-04-1964"
                    DTP_WithCurrentEmplr.Text = "24-12-1993"
                Case 2022
                    DTP_DOB.Text = "02-04-1963"
                    DTP_WithCurrentEmplr.Text = "24-12-1992"
                Case 2021
                    DTP_DOB.Text = "02-04-1962"
                    DTP_WithCurrentEmplr.Text = "24-12-1991"
                Case 2020
                    DTP_DOB.Text = "02-04-1961"
                    DTP_WithCurrentEmplr.Text = "24-12-1990"
                Case 2019
                    DTP_DOB.Text = "02-04-1960"
                    DTP_WithCurrentEmplr.Text = "24-12-1989"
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

        ' Runs whenever this button's state changes, including when it is unchecked. The free-text
        ' birth-date box appears only when the picker text is empty or the literal 01/01/1900, and
        ' it is cleared so no old typed value remains.
        If DTP_DOB.Text = "" Or DTP_DOB.Text = "01/01/1900" Then
            TextBox1.Visible = True
            TextBox1.Text = ""
        Else
            TextBox1.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Unlike RadioButton1, this fills dates only after the first load, so it never replaces stored
    ''' dates while an existing record is loading.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged

        If RadioButton2.Checked = True And FirstTimeLoad = False Then

            Select Case gCurrentFinyear
                ' Birth year is the financial year minus 79, e.g. 2026 gives 1947, one more than
                ' the fixed 1946 for 2025. Joining year is the financial year minus 30, e.g. 2026
                ' gives 1996.
                Case Is > 2025
                    DTP_DOB.Text = "02-04-" & Convert.ToString(gCurrentFinyear - 79)
                    DTP_WithCurrentEmplr.Text = "24-12-" & Convert.ToString(gCurrentFinyear - 30)
                    TextBox1.Visible = False
                Case 2025
                    DTP_DOB.Text = "02-04-1946"
                    DTP_WithCurrentEmplr.Text = "24-12-1995"
                    TextBox1.Visible = False
                Case 2024
                    DTP_DOB.Text = "02-04-1945"
                    DTP_WithCurrentEmplr.Text = "24-12-1994"
                    TextBox1.Visible = False
                Case 2023
                    DTP_DOB.Text = "02-04-1944"
                    DTP_WithCurrentEmplr.Text = "24-12-1993"
                    TextBox1.Visible = False
                Case 2022
                    DTP_DOB.Text = "02-04-1943"
                    DTP_WithCurrentEmplr.Text = "24-12-1992"
                    TextBox1.Visible = False
                Case 2021
                    DTP_DOB.Text = "02-04-1942"
                    DTP_WithCurrentEmplr.Text = "24-12-1991"
                    TextBox1.Visible = False
                Case 2020
                    DTP_DOB.Text = "02-04-1941"
                    DTP_WithCurrentEmplr.Text = "24-12-1990"
                    TextBox1.Visible = False
                Case 2019
                    DTP_DOB.Text = "02-04-1940"
                    DTP_WithCurrentEmplr.Text = "24-12-1989"
                    TextBox1.Visible = False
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
    ''' <summary>
    ''' Like RadioButton2, this only fills dates after the first load, and it hides the free-text
    ''' birth-date box each time it fills.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged

        If RadioButton3.Checked = True And FirstTimeLoad = False Then

            Select Case gCurrentFinyear
                ' Birth year is the financial year minus 80 on 01-04, e.g. 2026 gives 01-04-1946,
                ' one year after the fixed 2025 value. Joining is 24-12 of the year minus 30.
                Case Is > 2025
                    DTP_DOB.Text = "01-04-" & Convert.ToString(gCurrentFinyear - 80)
                    DTP_WithCurrentEmplr.Text = "24-12-" & Convert.ToString(gCurrentFinyear - 30)
                    TextBox1.Visible = False
                Case 2025
                    DTP_DOB.Text = "01-04-1945"
                    DTP_WithCurrentEmplr.Text = "24-12-1995"
                    TextBox1.Visible = False
                Case 2024
                    DTP_DOB.Text = "01-04-1944"
                    DTP_WithCurrentEmplr.Text = "24-12-1994"
                    TextBox1.Visible = False
                Case 2023
                    DTP_DOB.Text = "01-04-1943"
                    DTP_WithCurrentEmplr.Text = "24-12-1993"
                    TextBox1.Visible = False
                Case 2022
                    DTP_DOB.Text = "01-04-1942"
                    DTP_WithCurrentEmplr.Text = "24-12-1992"
                    TextBox1.Visible = False
                Case 2021
                    DTP_DOB.Text = "01-04-1941"
                    DTP_WithCurrentEmplr.Text = "24-12-1991"
                    TextBox1.Visible = False
                Case 2020
                    DTP_DOB.Text = "01-04-1940"
                    DTP_WithCurrentEmplr.Text = "24-12-1990"
                    TextBox1.Visible = False
                Case 2019
                    DTP_DOB.Text = "01-04-1939"
                    DTP_WithCurrentEmplr.Text = "24-12-1989"
                    TextBox1.Visible = False
                Case 2018
                    DTP_DOB.Text = "01-04-1938"
                    DTP_WithCurrentEmplr.Text = "24-12-1988"
                    TextBox1.Visible = False

                Case 2017
                    DTP_DOB.Text = "01-04-1937"
                    DTP_WithCurrentEmplr.Text = "24-12-1987"
                    TextBox1.Visible = False
                Case 2016
                    DTP_DOB.Text = "01-04-1936"
                    DTP_WithCurrentEmplr.Text = "24-12-1986"
                    TextBox1.Visible = False
                ' For 2015 and earlier this category uses 31-03 instead of 01-04 as the birth day.
                Case 2015
                    DTP_DOB.Text = "31-03-1935"
                    DTP_WithCurrentEmplr.Text = "24-12-1985"
                    TextBox1.Visible = False
                Case 2014
                    DTP_DOB.Text = "31-03-1934"
                    DTP_WithCurrentEmplr.Text = "24-12-1984"
                    TextBox1.Visible = False
                Case 2013
                    DTP_DOB.Text = "31-03-1933"
                    DTP_WithCurrentEmplr.Text = "24-12-1983"
                    TextBox1.Visible = False
                Case 2012
                    DTP_DOB.Text = "31-03-1932"
                    DTP_WithCurrentEmplr.Text = "24-12-1982"
                    TextBox1.Visible = False

                Case Else
                    DTP_DOB.Text = "31-03-1931"
                    DTP_WithCurrentEmplr.Text = "24-12-1981"
                    TextBox1.Visible = False


            End Select


        End If

    End Sub

    ''' <summary>
    ''' The three Leave handlers make a fixed focus chain: RadioButton1 to RadioButton2, then to
    ''' RadioButton3, then to the birth-date picker. Leaving one of them always moves focus to the
    ''' next, whatever the user clicked.
    ''' </summary>
    Private Sub RadioButton3_Leave(sender As Object, e As EventArgs) Handles RadioButton3.Leave
        DTP_DOB.Focus()
    End Sub

    Private Sub RadioButton1_Leave(sender As Object, e As EventArgs) Handles RadioButton1.Leave
        RadioButton2.Focus()
    End Sub

    Private Sub RadioButton2_Leave(sender As Object, e As EventArgs) Handles RadioButton2.Leave
        RadioButton3.Focus()
    End Sub


    ''' <summary>
    ''' Sends focus from the retirement date straight to the Validation button.
    ''' </summary>
    Private Sub DTP_Retirement_Leave(sender As Object, e As EventArgs) Handles DTP_Retirement.Leave
        BtnValidation.Focus()
    End Sub

    ''' <summary>
    ''' Empty text is ignored. Otherwise the text is parsed with CDate, which uses the current
    ''' culture. Parsed text is copied to DTP_DOB, while text that cannot be parsed makes CDate
    ''' throw into the Catch, which clears the box and returns focus so the user must re-enter it.
    ''' </summary>
    Private Sub TextBox1_Leave(sender As Object, e As EventArgs) Handles TextBox1.Leave
        If TextBox1.Text <> "" Then
            Try

                If IsDate(CDate(TextBox1.Text)) Then
                    DTP_DOB.Value = CDate(TextBox1.Text)
                Else
                    ShowMessage("Please enter the valid date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    TextBox1.Text = ""
                    Exit Sub
                End If
            Catch ex As Exception
                ShowMessage("Please enter valid date.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                TextBox1.Text = ""
                TextBox1.Focus()
                Exit Sub
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Same parse-and-copy steps as TextBox1_Leave, but the parsed date goes to DTP_Retirement.
    ''' </summary>
    Private Sub TextBox2_Leave(sender As Object, e As EventArgs) Handles TextBox2.Leave
        If TextBox2.Text <> "" Then
            Try

                If IsDate(CDate(TextBox2.Text)) Then
                    DTP_Retirement.Value = CDate(TextBox2.Text)
                Else
                    ShowMessage("Please enter the valid date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    TextBox2.Text = ""
                    Exit Sub
                End If
            Catch ex As Exception
                ShowMessage("Please enter valid date.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                TextBox2.Text = ""
                TextBox2.Focus()
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reading Me.Handle creates the window handle right after InitializeComponent. Adding
    ''' WS_EX_COMPOSITED makes Windows paint this window and its children together with double
    ''' buffering, which cuts flicker when the form is resized.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
        ' The theme package must be loaded from the application folder before its name is set as
        ' the application-wide theme; the name applies to every Telerik control in the process,
        ' not only this form.
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(System.Windows.Forms.Application.StartupPath & "\ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
    End Sub

    ''' <summary>
    ''' Suppresses the context menu only when the right-click lands on a row-header cell; data cells
    ''' keep their menu.
    ''' </summary>
    Private Sub LstError_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles LstError.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Only the first selected row is used, because of the Exit For. Its column 1 holds the control
    ''' name that setError stored, so a double-click jumps to the field at fault.
    ''' </summary>
    Private Sub LstError_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles LstError.MouseDoubleClick
        If LstError.RowCount > 0 Then

            For Each row As Telerik.WinControls.UI.GridViewDataRowInfo In LstError.SelectedRows
                Me.Setfocus(LstError.Rows(row.Index).Cells(1).Value.ToString)

                Exit For
            Next
        End If
    End Sub

    Private Sub lstWarning_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles lstWarning.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Works like the error-grid handler: the first selected warning row's stored control name is
    ''' passed to Setfocus.
    ''' </summary>
    Private Sub lstWarning_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstWarning.MouseDoubleClick
        If lstWarning.RowCount > 0 Then

            For Each row As Telerik.WinControls.UI.GridViewDataRowInfo In lstWarning.SelectedRows
                Me.Setfocus(lstWarning.Rows(row.Index).Cells(1).Value.ToString)

                Exit For
            Next
        End If

    End Sub

    ''' <summary>
    ''' Attachments need a saved deductee, so an empty or blank settings ID stops here with a
    ''' message and does not open the dialog.
    ''' </summary>
    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        If Len(Trim(My.Settings.G_DeducteeID.ToString)) = 0 Then
            ShowMessage("Please save the deductee first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' The attachment dialog opens modally, owned by this form, with type 1 and the current
            ' organisation and deductee IDs passed as strings.
            Dim frm As New FrmAttachFiles
            frm.TranType = 1
            frm.OrgID = My.Settings.gCurrentOrgID.ToString
            frm.TranID = My.Settings.G_DeducteeID.ToString
            frm.ShowDialog(Me)
        End If
    End Sub

End Class
