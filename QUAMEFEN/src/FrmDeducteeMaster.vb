' Holds the deductee master form's event handlers: closing the form through the cancel button,
' logging disposal, and a form-level key handler. The key handler turns Enter into Tab inside
' Telerik text boxes and drop-down lists. It also limits which characters some text boxes accept,
' picking the boxes by tab index rather than by name. Option Compare Text makes the file's string
' comparisons with = ignore case.
Option Compare Text

Partial Public Class FrmDeducteeMaster
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SplitContainer1 As WinFormsStandIn.SplitContainer
    Friend WithEvents BtnValidation As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Context menu whose copy and paste items are the two ToolStripMenuItem fields below it.
    ''' </summary>
    Friend WithEvents CM1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RdbNonResident As System.Windows.Forms.RadioButton
    Friend WithEvents RdbResident As System.Windows.Forms.RadioButton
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
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPageView2 As Telerik.WinControls.UI.RadPageView
  Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
Friend WithEvents LstError As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
  Friend WithEvents lstWarning As Telerik.WinControls.UI.RadGridView
  Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
  Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
  Friend WithEvents chkSameAddress As Telerik.WinControls.UI.RadCheckBox
  Friend WithEvents txtDedTIN As Telerik.WinControls.UI.RadTextBox
  Friend WithEvents lblDedTIN As Telerik.WinControls.UI.RadLabel
  Friend WithEvents txtDedAddress As Telerik.WinControls.UI.RadTextBox
  Friend WithEvents lblDedAddress As Telerik.WinControls.UI.RadLabel
  Friend WithEvents txtDedContactNo As Telerik.WinControls.UI.RadTextBox
  Friend WithEvents lblDedContactNo As Telerik.WinControls.UI.RadLabel
  Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
  Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Rdb15GH As System.Windows.Forms.RadioButton
    Friend WithEvents lbPermanentestablishment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbresStatus As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbPermanentestablishment As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbresStatus As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents txtISDCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblEmpRef As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtEmpRefPPO As Telerik.WinControls.UI.RadTextBox

    ''' <summary>
    ''' Re-enables the default instance of FrmEditDeductee before closing, so that form can take
    ''' input again once this one is gone.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        FrmEditDeductee.Enabled = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes a log entry each time the form is disposed, marking the exit from this screen.
    ''' </summary>
    Private Sub FrmDeducteeMaster_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Clslogger.LogInfo("Leaving FrmDeducteeMaster ")
    End Sub
    Private Sub FrmDeducteeMaster_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub
    ''' <summary>
    ''' Checks the active control's type by the text that ToString returns for it. If no control is
    ''' active, the call throws, and the handler logs the exception.
    ''' </summary>
    Private Sub DeducteeMaster_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' And and Or evaluate both sides every time. Enter inside a Telerik text box or
            ' drop-down list queues a Tab key, which moves focus to the next control in tab order.
            If e.KeyChar = vbCr And (Me.ActiveControl.ToString().StartsWith("Telerik.WinControls.UI.RadTextBox") Or Me.ActiveControl.ToString().StartsWith("Telerik.WinControls.UI.RadDropDownList")) Then
                SendKeys.Send(vbTab)
            End If

            ' Only Telerik text boxes are filtered, and the tab index picks the rule, so changing
            ' tab order changes which box gets which rule.
            If Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
                If Me.ActiveControl.TabIndex = 4 Or Me.ActiveControl.TabIndex = 11 Then
                    ' Digits and Backspace (code 8) pass, and any other key is swallowed by
                    ' setting Handled. For example, '7' reaches the box but 'a' or Enter does not.
                    If Char.IsNumber(e.KeyChar) = True Or Asc(e.KeyChar) = 8 Then
                    Else
                        e.Handled = True
                    End If
                End If

                If Me.ActiveControl.TabIndex = 16 Or Me.ActiveControl.TabIndex = 19 Then
                    ' Letters, Backspace (8), space (32) and period (46) pass. For example, "A. B"
                    ' can be typed in full, while '3' or a comma is swallowed.
                    If Char.IsLetter(e.KeyChar) = True Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 32 Or Asc(e.KeyChar) = 46 Then
                    Else
                        e.Handled = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failure only gets logged, so that key press reaches the control unfiltered.
            Clslogger.LogInfo(ex)
        End Try

    End Sub

End Class
