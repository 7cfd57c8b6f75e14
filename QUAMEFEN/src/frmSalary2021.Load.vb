' Sizes the salary entry form on load, places its action buttons, then fills its fields and marks
' the form as loaded. The form takes the full working-area width and a fixed height, the four
' action buttons share one row near the bottom edge, and the form is centred vertically. A
' separate routine hands each exempted-allowance box to one shared helper together with
' IsNewRegime, so the whole set follows that flag.
Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents btnRetirementDelete As Telerik.WinControls.UI.RadButton
    Private WithEvents btnRetirementSaveClose As Telerik.WinControls.UI.RadButton
    Private WithEvents btnRetirementClose As Telerik.WinControls.UI.RadButton
    Private WithEvents btnRetirementSave As Telerik.WinControls.UI.RadButton

    Private Sub frmSalary2021_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' Me.Width is still the width before the resize below, so the panel is sized from that
        ' earlier width.
        Panel5.Width = Me.Width - 110
        Panel5.BackColor = Color.AliceBlue
        'fixing the input forms size to default.
        Me.Height = 560
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width

        ' Example: a 30-pixel button gives 560 - (30 + 70) = 460; the other three buttons copy
        ' this Top so all four line up.
        btnSave.Top = Me.Height - (btnSave.Height + 70)
        btnCancel.Top = btnSave.Top
        btnSaveClose.Top = btnSave.Top
        btnDelete.Top = btnSave.Top
        ' Example: a 1040-pixel working area gives (1040 - 560) / 2 = 240.
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        ' Lets pending window messages run so the resized form can repaint before fillForm does
        ' its work.
        Application.DoEvents()
        fillForm(IsYearly)
        If IsYearly Then RadioAnnually.Checked = True
        ' Set last, so it stays False while fillForm runs and while the Annually option is
        ' checked.
        IsFormLoaded = True
    End Sub

    Sub SetDisableControls()
        EnableDisableAllowanceFieldsNewRegime(txtHRExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtEntertainmentExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtResProExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtHelperExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtGrantedTranspoExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtUniformExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtHillyExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtSplCompExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtChildEduExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtChildHostelExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtCompAreaExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtCompModifiedExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtCounterExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtUndergroundExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtHAltitudeExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtHActiveExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtIslandExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtDailyExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtBorderExemptedAllowance, IsNewRegime)
        EnableDisableAllowanceFieldsNewRegime(txtOtherExemptedAllowance, IsNewRegime)
    End Sub

End Class
