' Lists the current deductee's saved transactions in a pop-up edit panel so the user can pick one,
' and provides a rounding helper. Opening the panel disables the section, rate and amount groups
' and the main toolstrip, then fills the grid. Each close button hides its own panel and
' re-enables those same controls. Double-clicking a grid row is routed to the panel's OK button.
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub tlsBtnOtherCalcEdit_Click(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcEdit.Click
        Try
            Label45.Visible = False
            pnlOtherEdit.Show()
            pnlOtherEdit.BringToFront()
            pnlOtherEdit.Location = New Point(50, 41)
            pnlOtherEdit.Height = 300
            pnlOtherEdit.Width = 850
            pnlOtherEdit.BorderStyle = BorderStyle.Fixed3D

            dgridviewOtherEdit1.Location = New Point(2, 25)
            dgridviewOtherEdit1.Height = 225
            dgridviewOtherEdit1.Width = 840

            Label44.Location = New Point(75, 265)

            ' Inputs stay locked while the panel is open, so entries cannot change under the
            ' selection.
            grpOtherSectionSelection.Enabled = False
            grpOtherRateTaxDeduction.Enabled = False
            grpOtherAmtTaxDeducted.Enabled = False
            ToolStrip1.Enabled = False
            ' The grid is filled only after the panel is sized, so the column widths set there
            ' apply to the visible grid.
            OthersEditFetchData()
            Label44.Visible = False
        Catch ex As Exception
            modCommon.getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Sub OthersEditFetchData()
        Dim dt As BindingSource = New BindingSource()
        Try
            Clslogger.LogInfo(" Entering Procedure OthersEditFetchData")
            ' This query string is only logged. The grid loads from an identical call with the
            ' same organisation, year, deductee and form code.
            Dim qry As String = ClsDLDataManager.ReturnQueryStr("Transaction", My.Settings.gCurrentOrgID, FinY, transactionObject.Deducteeid, formcode, "", False, "")
            Clslogger.LogInfo("Query Is:- " & vbNewLine & qry)
            With dgridviewOtherEdit1
                ' Columns are cleared before auto-generation so that each reload follows the
                ' query's current result columns.
                .Columns.Clear()
                .AutoGenerateColumns = True
                .MultiSelect = False
                .AllowUserToAddRows = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ReadOnly = True
                dt.DataSource = ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("Transaction", My.Settings.gCurrentOrgID, FinY, transactionObject.Deducteeid, formcode, "", False, ""), True, False)
                .DataSource = dt
                ' The result must include a TransactionID column. Otherwise this throws and the
                ' outer Catch reports the error.
                .Columns("TransactionID").Visible = False
                ' Widths are set by position and assume at least six result columns.
                .Columns(0).Width = 125
                .Columns(1).Width = 100
                .Columns(2).Width = 150
                .Columns(3).Width = 150
                .Columns(4).Width = 125
                .Columns(5).Width = 130
            End With
        Catch ex As Exception
            modCommon.getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo(" Leaving Procedure OthersEditFetchData")
        End Try
    End Sub

    Private Sub tlsBtnPanelClose1_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelClose1.Click
        Try
            ' Unlocks the same controls that the edit panel disables, so closing either panel
            ' restores input.
            pnl193OptionSelect1.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            ToolStrip1.Enabled = True
            GroupBox1.BringToFront()
        Catch ex As Exception
            modCommon.getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub tlsBtnPanelClose2_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelClose2.Click
        Try
            pnlOtherEdit.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            ToolStrip1.Enabled = True
        Catch ex As Exception
            modCommon.getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub dgridviewOtherEdit1_DoubleClick(sender As Object, e As EventArgs) Handles dgridviewOtherEdit1.DoubleClick
        ' Double-click reuses the OK button's handler instead of duplicating its selection logic.
        tlsBtnPanelOk2.PerformClick()
    End Sub

    Public Function round1(ByVal nvalue As Double, ByVal ndigits As Integer) As Double
        ' Rounds half up at ndigits decimals because Int floors the shifted value. For example,
        ' round1(1.236, 2) gives 123.6 + 0.5 = 124.1, then 124, then 1.24. Negatives at .5 go
        ' toward zero: round1(-2.5, 0) gives Int(-2) = -2.
        round1 = Int(nvalue * 10 ^ ndigits + 0.5) / (10 ^ ndigits)
    End Function

End Class
