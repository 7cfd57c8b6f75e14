' Holds the keyboard and closing behaviour of a deductee master entry form, plus the control
' fields the form works with. A close button handler asks before closing, and the FormClosed
' handler clears the header labels on FrmTabMaster. The KeyPress handler turns Enter into Tab for
' Telerik text boxes and drop-down lists. It also limits what can be typed into particular text
' boxes, picked out by their TabIndex. Option Compare Text makes Visual Basic string comparisons
' in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports GenricClass

Partial Public Class FrmDeducteeMasterRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' These control references are declared WithEvents so that Handles clauses can bind to their
    ''' events.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents BtnValidation As Telerik.WinControls.UI.RadButton
    Friend WithEvents CM1 As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RdbNonResident As RadioButton
    Friend WithEvents RdbResident As RadioButton
    Friend WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DTP_Retirement As System.Windows.Forms.DateTimePicker
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadPageView2 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents LstError As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents lstWarning As Telerik.WinControls.UI.RadGridView
    Friend WithEvents txtDedTIN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDedTIN As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDedAddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDedAddress As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDedContactNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDedContactNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkSameAddress As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cmbresStatus As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lbresStatus As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbPermanentestablishment As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lbPermanentestablishment As Telerik.WinControls.UI.RadLabel

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The default button is Button2 (No), so pressing Enter at the prompt keeps the form open;
        ' both branches simply return.
        If ShowMessage("Do you want to close the Form", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = DialogResult.Yes Then
            Me.Close()

            Return
        Else
            Return
        End If

    End Sub

    Private Sub FrmDeducteeMasterRevised_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Blanks the organisation, financial year and PAN labels on FrmTabMaster so they do not
        ' keep showing this form's context after it closes.
        FrmTabMaster.LblOrgDetails.Text = ""
        FrmTabMaster.LblFinYearValue.Text = ""
        FrmTabMaster.LblDeducteesPAN.Text = ""
        Me.Close()
    End Sub
    Private Sub FrmDeducteeMasterRevised_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try

            ' Controls are recognised by the type name that ToString returns. Enter is replaced by
            ' a Tab keystroke through SendKeys, so focus moves to the next control in tab order.
            If e.KeyChar = vbCr And (Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Or Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadDropDownList")) Then
                SendKeys.Send(vbTab)
            End If
            If Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then

                ' The text boxes at TabIndex 4 and 11 accept only digits and backspace (8);
                ' setting Handled discards any other key. Typing "7" gets through, but "a" is
                ' dropped.
                If (Me.ActiveControl.TabIndex = 4 Or Me.ActiveControl.TabIndex = 11) Then
                    If Not (Char.IsNumber(e.KeyChar) Or Asc(e.KeyChar) = 8) Then
                        e.Handled = True
                    End If
                End If

                ' The text boxes at TabIndex 16 and 19 accept letters, backspace (8), space (32)
                ' and period (46), so "A. Rao" can be typed but "A1" loses the "1".
                If (Me.ActiveControl.TabIndex = 16 Or Me.ActiveControl.TabIndex = 19) Then
                    If Not (Char.IsLetter(e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 32 Or Asc(e.KeyChar) = 46) Then
                        e.Handled = True
                    End If
                End If

            End If
        Catch ex As Exception
            ' Any exception here is logged and swallowed, so the key passes through unfiltered.
            ' One example is a NullReferenceException when ActiveControl is Nothing.
            Clslogger.LogInfo(ex)
        End Try
    End Sub
End Class
