' Validates the deductee entry form and reports problems in an error grid and a warning grid.
' BtnValidation_Click clears both grids, runs ValidationCheck through SetAllErrors, and then
' either expands the form to show the grids or collapses them and confirms success. Each grid row
' stores a message and the name of the control it belongs to, and double-clicking a row passes
' that name to Setfocus. Option Compare Text makes string comparisons case-insensitive here,
' including the Select Case in Setfocus and the date text check in RadioButton1_CheckedChanged.
Option Compare Text
Imports System.Runtime.InteropServices
Imports DataAccessLayer.ClsDLDeductee15GH
Imports DataAccessLayer.ClsDLCompany
Imports DataAccessLayer.ClsDLPreference
Imports DataAccessLayer.clsDLCitiMaster
Imports DataAccessLayer.clsDLBankMaster
Imports DataAccessLayer.ClsDLAddRemoveDeductee15GH
Imports DataAccessLayer.ClsDLEmployee
Imports DataAccessLayer.clsDLMapDeductee
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI
Imports TaxmanCrypto
Imports System.ServiceProcess
Imports System.Management
Imports GenricClass
Imports System.Data.OleDb
Imports System.Windows.Forms.ComboBox
Imports Telerik.WinControls
Imports System.Net.Mail
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient
Imports Telerik.WinForms.Documents.Spreadsheet
Imports Telerik.WinForms.Documents.Model
Imports System.Security
Imports System.Net.Security
Imports TaxmanASNNET
Imports System.Net.Http

Partial Public Class FrmDeducteeMaster15GH
    Inherits Telerik.WinControls.UI.RadForm

    Private RType As New GenricClass.RecipientType15GH
    ''' <summary>
    ''' Built with the current deductee and organisation IDs from My.Settings when the form is
    ''' created. DTP_DOB_ValueChanged writes the date of birth into this object.
    ''' </summary>
    Private objDeductee As New DataAccessLayer.ClsDLDeductee15GH(My.Settings.G_DeducteeID, My.Settings.gCurrentOrgID)
    Dim st As New GenricClass.State
    ''' <summary>
    ''' Holds 15 providers, indexes 0 to 14. ValidationCheck and txtDedMobile_Validating pick
    ''' providers by index, and some indexes are shared by more than one control.
    ''' </summary>
    Private ErrProv(14) As ErrorProvider
    Private errorstate As Boolean = False
    ''' <summary>
    ''' While this is True, DTP_DOB_ValueChanged does not copy date changes into objDeductee.
    ''' </summary>
    Private FirstTimeLoad As Boolean = True
    Private dtflag As Boolean = True
    Friend FromTrans As Boolean = False
    Private sPanNoVer As String = ""
    Private SameState As String = ""
    Private RecptType1 As String = ""

    Private RecptStatus As Integer = 0
    Private ResidentialStatus As Integer = 0
    Private SameAddress As String = ""

    ''' <summary>
    ''' Runs every check without stopping at the first failure, so one pass lists all problems. Any
    ''' failure sets the result to False. A True return from SetControlerror counts as an error. Its
    ''' third argument is False only for the code, name and PAN checks.
    ''' </summary>
    Private Function ValidationCheck() As Boolean
        Dim Errstmsg As String = ""
        Dim warmsg As String = ""
        ValidationCheck = True
        If SetControlerror(txtDetucteeCode, ErrProv(0), False) Then
            setError("Sr. number of Deductee is mandatory", "txtDetucteeCode")
            ValidationCheck = False
        End If

        If SetControlerror(txtName, ErrProv(1), False) Then
            setError("Deductee Name is mandatory", "txtName")
            ValidationCheck = False
        End If

        If SetControlerror(TextBoxPANNo, ErrProv(2), False) Then
            setError("Invalid PAN Format,enter PAN in correct format eg:-ASDFG1234A", "TextBoxPANNo")
            ValidationCheck = False
        End If

        If SetControlerror(txtEmailOfDeductee, ErrProv(4), True) Then
            setError("Invalid emailid Format,enter emailid in correct format eg:-mail@mail.com", "txtEmailOfDeductee")
            ValidationCheck = False
        End If

        If SetControlerror(txtFlat_Door_Block, ErrProv(5), True) Then
            setError("Flat/Door/Block Number is mandatory", "txtFlat_Door_Block")
            ValidationCheck = False
        End If

        If SetControlerror(TextBoxPIN, ErrProv(6), True) Then
            setError("PIN Number is mandatory", "TextBoxPIN")
            ValidationCheck = False
        End If

        If SetControlerror(txtDedStdCode, ErrProv(6), True) Then
            setError("STD Code is mandatory", "txtDedStdCode")
            ValidationCheck = False
        End If

        If SetControlerror(txtDedTelephone, ErrProv(6), True) Then
            setError("Telephone Number is mandatory", "txtDedTelephone")
            ValidationCheck = False
        End If

        If SetControlerror(txt_Prem_Building, ErrProv(7), True) Then
            setError("Building/Premises Name is mandatory", "txt_Prem_Building")
            ValidationCheck = False
        End If

        If SetControlerror(txt_Road_Street_Lane, ErrProv(8), True) Then
            setError("Road/Street/Lane is mandatory", "txt_Road_Street_Lane")
            ValidationCheck = False
        End If

        If SetControlerror(txt_Area_Locality, ErrProv(9), True) Then
            setError("Area/Locality is mandatory", "txt_Area_Locality")
            ValidationCheck = False
        End If

        ' Errstmsg is reused here as the mobile pattern: exactly 10 digits, the first being 7, 8
        ' or 9. "9876543210" passes, while "6123456789" and "98765" fail. An empty box also fails,
        ' so a mobile number is always required.
        Errstmsg = "^[789]\d{9}$"
        If Not Regex.IsMatch(txtDedMobile.Text, Errstmsg, RegexOptions.IgnoreCase) Then
            setError("Invalid Mobile Number, Please enter a valid 10 Digit Mobile Number ", "txtDedMobile")
            ValidationCheck = False
        End If

        If SetControlerror(txt_Town_City_Dist, ErrProv(11), True) Then
            setError("Town/City/District Name is mandatory", "txt_Town_City_Dist")
            ValidationCheck = False
        End If

        ' Skipped entirely when RdbForm15H is checked. Otherwise a date at or after the current
        ' moment is flagged both on ErrorProvider1 and in the error grid.
        If DTP_DOB.Value >= Now And RdbForm15H.Checked = False Then
            ErrorProvider1.SetError(DTP_DOB, "Date of Birth can not be greater than current date")
            setError("Date of Birth can not be greater than current date", "DTP_DOB", "")
            ValidationCheck = False
        Else
            ' Clears any earlier date mark, so a corrected date stops showing the icon.
            ErrorProvider1.SetError(DTP_DOB, "")
        End If

    End Function
    Private Sub cmbGenderOfDeductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Character 13 is Enter, so pressing Enter moves the keyboard flow on to the designation
        ' box.
        If Asc(e.KeyChar) = 13 Then
            txtDesigOfEmp.Focus()
        Else
        End If
    End Sub
    Private Sub cmbGenderOfDeductee_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Appends one row per non-empty text: errors go to LstError and warnings to lstWarning. Cell 1
    ''' holds controlName, which is the key the double-click handlers pass to Setfocus. A call can
    ''' add to either grid, both, or neither.
    ''' </summary>
    Private Sub setError(ByVal errorDesc As String, ByVal controlName As String, Optional ByVal WarningDesc As String = "")
        Dim i As Integer
        If Len(errorDesc) > 0 Then
            LstError.RowCount += 1
            i = LstError.RowCount - 1
            LstError.Rows(i).Cells(0).Value = errorDesc
            LstError.Rows(i).Cells(1).Value = controlName
        End If
        If Len(WarningDesc) > 0 Then
            lstWarning.RowCount += 1
            i = lstWarning.RowCount - 1
            lstWarning.Rows(i).Cells(0).Value = WarningDesc
            lstWarning.Rows(i).Cells(1).Value = controlName
        End If
    End Sub
    ''' <summary>
    ''' Must run before each validation pass, because setError only appends rows.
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
    ''' SetAllErrors returns True when something failed. In that case the form grows to 610 pixels
    ''' high and the grid panel is shown. Otherwise it shrinks to 420, the panel is collapsed and a
    ''' success message appears.
    ''' </summary>
    Private Sub BtnValidation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        clearError()
        If SetAllErrors() Then
            Me.Height = 610
            SplitContainer1.SplitterDistance = 430
            SplitContainer1.Panel2Collapsed = False
            SplitContainer1.Panel2.Show()
            Me.BringToFront()
        Else
            Me.Height = 420
            SplitContainer1.Panel2Collapsed = True
            SplitContainer1.SplitterDistance = 430
            ShowMessage("Validation succesfully completed", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Me.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Inverts ValidationCheck, so True here means at least one error was recorded.
    ''' </summary>
    Private Function SetAllErrors() As Boolean
        SetAllErrors = False
        If ValidationCheck() = False Then
            SetAllErrors = True
        End If
    End Function
    ''' <summary>
    ''' Only the names in these cases move focus. A grid row carrying any other control name leaves
    ''' focus where it is.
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
                ' The date picker has no SelectAll, so Select is used after Focus.
                DTP_DOB.Select()
            Case "txtDesigOfEmp"
                txtDesigOfEmp.Focus()

        End Select
    End Sub
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)

    End Sub
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Copy and paste act on the PAN box only, and only while it has focus.
        If TextBoxPANNo.Focused Then
            Clipboard.SetText(TextBoxPANNo.SelectedText)
        End If
    End Sub
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If TextBoxPANNo.Focused Then
            TextBoxPANNo.Paste()
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        ' On Yes, FrmEditDeductee is re-enabled before this form closes and is disposed. On No,
        ' nothing changes.
        If ShowMessage("Do you want to close the Form", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = vbYes Then
            FrmEditDeductee.Enabled = True
            Me.Close()
            Me.Dispose()
        Else
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' An empty date text or the literal "01/01/1900" shows TextBox1, cleared, so a date can be
        ' typed in. Any other date hides it.
        If DTP_DOB.Text = "" Or DTP_DOB.Text = "01/01/1900" Then
            TextBox1.Visible = True
            TextBox1.Text = ""
        Else
            TextBox1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Leaving this button sends focus to the date of birth, and leaving DTP_Retirement sends it to
    ''' BtnValidation. Together they set the keyboard order.
    ''' </summary>
    Private Sub RadioButton3_Leave(ByVal sender As Object, ByVal e As EventArgs)
        DTP_DOB.Focus()
    End Sub
    Private Sub RadioButton1_Leave(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub RadioButton2_Leave(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub DTP_Retirement_Leave(ByVal sender As Object, ByVal e As EventArgs)
        BtnValidation.Focus()
    End Sub
    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As EventArgs)
        If TextBox1.Text <> "" Then
            Try
                ' CDate parses by the current culture and throws on text it cannot read, so bad
                ' input goes to the Catch block. A parsed value is written to DTP_DOB, which
                ' raises DTP_DOB_ValueChanged.
                If IsDate(CDate(TextBox1.Text)) = True Then
                    DTP_DOB.Value = CDate(TextBox1.Text)
                Else
                    ShowMessage("Please enter the valid date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    TextBox1.Text = ""
                    Exit Sub
                End If
            Catch ex As Exception
                ' Clears the text and keeps focus in the box so the date can be entered again.
                ShowMessage("Please enter valid date.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                TextBox1.Text = ""
                TextBox1.Focus()
            End Try
        End If
    End Sub
    Private Sub TextBox2_Leave(ByVal sender As Object, ByVal e As EventArgs)

    End Sub


    Friend WithEvents txtFlat_Door_Block As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBoxPANNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Prem_Building As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Road_Street_Lane As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Area_Locality As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDetucteeCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBoxPIN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Town_City_Dist As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEmailOfDeductee As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RdbForm15H As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents BtnValidation As Telerik.WinControls.UI.RadButton
    Friend WithEvents LstError As Telerik.WinControls.UI.RadGridView
    Friend WithEvents lstWarning As Telerik.WinControls.UI.RadGridView
    Friend WithEvents txtDedStdCode As Telerik.WinControls.UI.RadTextBox
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim Cp As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        Cp = Cp Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, Cp)
        ' Loads the theme package from the application folder before naming it as the application
        ' theme. The name must match the package that was just loaded.
        ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\ValrelixETDS.tssp")
        ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"

    End Sub

#Region "Variable declaration"
    Dim IsSelectedRectType As Boolean = False
    Dim first As Boolean = True
    Dim CheckValidationFor_Desig As Boolean = False
#End Region


#Region "Validations"

#Region "Display Form"
    Private Sub LstError_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs)
        ' Suppresses the context menu only on row header cells. Data cells keep theirs.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub LstError_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If LstError.RowCount > 0 Then
            ' Only the first selected row is used. Cell 1 holds the control name written by
            ' setError.
            For Each row As Telerik.WinControls.UI.GridViewDataRowInfo In LstError.SelectedRows
                Setfocus(LstError.Rows(row.Index).Cells(1).Value.ToString)
                Exit For
            Next
        End If
    End Sub
    Private Sub lstWarning_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs)
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub lstWarning_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If lstWarning.RowCount > 0 Then
            For Each row As Telerik.WinControls.UI.GridViewDataRowInfo In lstWarning.SelectedRows
                Setfocus(lstWarning.Rows(row.Index).Cells(1).Value.ToString)
                Exit For
            Next
        End If
    End Sub
    Private Sub RadButton1_Click(sender As Object, e As EventArgs)
        ' Attachments are tied to a saved deductee, so a blank deductee ID stops here with a
        ' message.
        If Len(Trim$(My.Settings.G_DeducteeID.ToString)) = 0 Then
            ShowMessage("Please save the deductee first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Opens the attachment dialog modally with transaction type 1, the current organisation ID
        ' and the deductee ID, all passed as strings.
        Dim objAttach As New FrmAttachFiles
        objAttach.TranType = 1
        objAttach.OrgID = My.Settings.gCurrentOrgID.ToString
        objAttach.TranID = My.Settings.G_DeducteeID.ToString
        objAttach.ShowDialog(Me)
    End Sub
#End Region
#End Region
    Private Sub DTP_DOB_ValueChanged(sender As Object, e As EventArgs) Handles DTP_DOB.ValueChanged
        Try
            ' Sets dtflag on every change, even while FirstTimeLoad is True. Any exception is
            ' shown through getErrorMsg and logged rather than passed on.
            If FirstTimeLoad = False Then objDeductee.D_DateofBirth = DTP_DOB.Value
            dtflag = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ' Marks the mobile box by the rule ValidationCheck applies to it.
    Private Sub txtDedMobile_Validating(sender As Object, e As CancelEventArgs) Handles txtDedMobile.Validating
        ' Sets no e.Cancel, so focus can still leave with an invalid number. Only the ErrProv(10)
        ' icon marks it.
        If Regex.IsMatch(txtDedMobile.Text, "^[789]\d{9}$") Then
            ErrProv(10).SetError(txtDedMobile, "")
        Else
            ErrProv(10).SetError(txtDedMobile, "Invalid Mobile Number, Please enter a valid 10 Digit Mobile Number ")
        End If
    End Sub
End Class
