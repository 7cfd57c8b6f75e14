' Keeps a perquisite-valuation panel in step with its detail record: cost of inflation and
' first-year value give an indexed value, and the lesser of that and the total perquisite value
' becomes the perquisite value. Each text handler calls the next one in that chain, and the
' results go into element 0 of AccomoOtherThanHotelPerquisiteDetails arrays.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Partial Public Class frmAccomodationOtherThanHotelPerquisite
	Inherits Telerik.WinControls.UI.RadForm

    Private Sub RdNo_CheckedChanged(sender As Object, e As EventArgs) Handles RdNo.CheckedChanged
        pnlAccomNew.Enabled = False
        ' Fields are cleared only when Yes is not also checked.
        If RdYes.Checked = False Then
            ddlFirstFinYear.Text = ""
            txtValOfPerFirstFY.Text = ""
            txtIndValOfPerFirstFY.Text = ""
            txtValOfPerquiste.Text = ""

        End If

        ' True is stored as 1 and False as 0.
        AccomoOtherThanHotelPerquisiteDetails.InnerWhetherAccomPY(0) = Convert.ToInt16(RdYes.Checked)
        Application.DoEvents()
    End Sub

    Private Sub txtValOfPerFirstFY_TextChanged(sender As Object, e As EventArgs) Handles txtValOfPerFirstFY.TextChanged
        ' For example, 696 and 1000 give 696 / 348 * 1000 = 2000.
        txtIndValOfPerFirstFY.Text = Math.Round(Val(txtCostOfInflation.Text) / 348 * Val(txtValOfPerFirstFY.Text), MidpointRounding.AwayFromZero)
        txtTotalPerquisiteValue_TextChanged(sender, e)
    End Sub

    Private Sub txtTotalPerquisiteValue_TextChanged(sender As Object, e As EventArgs) Handles txtTotalPerquisiteValue.TextChanged
        ' Skipped until the form is loaded, so nothing is written to the record before then.
        If IsFormLoaded = True Then
            txtValOfPerquiste.Text = Math.Min(Val(txtIndValOfPerFirstFY.Text), Val(txtTotalPerquisiteValue.Text))
            AccomoOtherThanHotelPerquisiteDetails.InnerValFirstFY(0) = CheckNumericValue(txtValOfPerFirstFY.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfInflation(0) = CheckNumericValue(txtCostOfInflation.Text)
            AccomoOtherThanHotelPerquisiteDetails.InnerIndxedValPerqFY(0) = CheckNumericValue(txtIndValOfPerFirstFY.Text)
            AccomoOtherThanHotelPerquisiteDetails.InnerValOfPerqsite(0) = CheckNumericValue(txtValOfPerquiste.Text)

        End If

    End Sub

    Private Sub ddlFirstFinYear_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlFirstFinYear.SelectedIndexChanged
        AccomoOtherThanHotelPerquisiteDetails.InnerFinYear(0) = Val(ddlFirstFinYear.Text)
    End Sub

    Private Sub txtCostOfInflation_TextChanged(sender As Object, e As EventArgs) Handles txtCostOfInflation.TextChanged
        If txtCostOfInflation.Text = "" Then
            ' Setting 0 raises this handler again, but the text is then not empty, so it does not
            ' repeat.
            txtCostOfInflation.Text = 0
        End If
        txtValOfPerFirstFY_TextChanged(sender, e)
    End Sub

End Class
