' Both handlers end by bringing GroupBox1 to the front, and Close undoes the lock the option panel
' places on the form. OK first runs CalcCheckbox and reads boolradiocheck. It keeps the panel
' open, with the section, rate and amount groups and ToolStrip1 disabled, until a valid choice is
' made. It then always runs CheckRecptSur and setShecEcessFlag. FetchDataToEdit triggers OK
' through PerformClick while loading a stored transaction.
Option Compare Text

' The option panel's OK and Close, as frmOtherSectionCalculationRevised has them (this form's
' command bar is ToolStrip1).
Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Close re-enables the form without running any of the checks or flag updates that OK
    ''' performs.
    ''' </summary>
    Private Sub tlsBtnPanelClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnPanelClose.Click
        Try
            pnl193OptionSelect.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            ToolStrip1.Enabled = True
            GroupBox1.BringToFront()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub tlsBtnPanelOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnPanelOk.Click
        Try
                CalcCheckbox()
                If boolradiocheck = True Then
                    pnl193OptionSelect.Visible = False
                    grpOtherSectionSelection.Enabled = True
                    grpOtherRateTaxDeduction.Enabled = True
                    grpOtherAmtTaxDeducted.Enabled = True
                    ToolStrip1.Enabled = True
                Else
                    ' While boolradiocheck is False, the panel stays modal in effect, because
                    ' every other input group and the toolbar are disabled.
                    pnl193OptionSelect.Visible = True
                    grpOtherSectionSelection.Enabled = False
                    grpOtherRateTaxDeduction.Enabled = False
                    grpOtherAmtTaxDeducted.Enabled = False
                    ToolStrip1.Enabled = False
                End If

                ' These section codes, or no section code at all, always close the panel,
                ' overriding the boolradiocheck result above. The matches ignore case under Option
                ' Compare Text.
                If IsNothing(sectioncode) Or sectioncode = "92A" Or sectioncode = "193" Or sectioncode = "194" Or sectioncode = "94A" Or sectioncode = "94B" Or sectioncode = "4BB" Or sectioncode = "94D" Or sectioncode = "4EE" Or sectioncode = "94F" Or sectioncode = "94G" Or sectioncode = "94H" Or sectioncode = "94J" Or sectioncode = "94LA" Or sectioncode = "92B" Then
                    pnl193OptionSelect.Visible = False
                    grpOtherSectionSelection.Enabled = True
                    grpOtherRateTaxDeduction.Enabled = True
                    grpOtherAmtTaxDeducted.Enabled = True
                    ToolStrip1.Enabled = True
                End If
                ' These run whether the panel stayed open or closed.
                CheckRecptSur()
                setShecEcessFlag()
                SelectOptionFlag = False
                GroupBox1.BringToFront()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
End Class
