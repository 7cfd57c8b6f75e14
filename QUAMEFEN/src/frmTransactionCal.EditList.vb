' Shows a pop-up list of the current deductee's saved transactions to pick one for editing. The
' edit button lays out pnlOtherEdit, locks the section, rate and amount groups and the toolbar,
' then OthersEditFetchData fills the read-only grid. Double-clicking a row fires the panel's OK
' button, and the close buttons hide their panel and re-enable the locked controls.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmTransactionCal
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
            grpOtherSectionSelection.Enabled = False
            grpOtherRateTaxDeduction.Enabled = False
            grpOtherAmtTaxDeducted.Enabled = False

            ' The toolbar stays disabled until one of the close handlers below re-enables it.
            ToolStrip1.Enabled = False

            ' Fetch errors are reported and logged inside OthersEditFetchData, so execution still
            ' reaches the next line.
            OthersEditFetchData()
            Label44.Visible = False
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Public Sub OthersEditFetchData()
        Dim tmpBindingSource As New BindingSource
        Try
            Clslogger.LogInfo(" Entering Procedure OthersEditFetchData")

            ' The query is keyed by organisation ID, financial year FinY, the deductee ID and the
            ' form code, and is logged before the grid is filled.
            Dim tmpQueryStr As String = ClsDLDataManager.ReturnQueryStr("Transaction", My.Settings.gCurrentOrgID, CStr(FinY), transactionObject.Deducteeid, formcode, "", False, "")
            Clslogger.LogInfo("Query Is:- " & vbCrLf & tmpQueryStr)

            With dgridviewOtherEdit1
                ' Columns are cleared first because AutoGenerateColumns rebuilds them from each
                ' new result, so reopening the panel does not keep columns from the last load.
                .Columns.Clear()
                .AutoGenerateColumns = True
                .MultiSelect = False
                .AllowUserToAddRows = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ReadOnly = True
                tmpBindingSource.DataSource = ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("Transaction", My.Settings.gCurrentOrgID, CStr(FinY), transactionObject.Deducteeid, formcode, "", False, ""), True, False)
                .DataSource = tmpBindingSource
                ' Formatting by position needs a TransactionID column and at least six columns;
                ' otherwise the exception goes to the Catch and the grid stays partly formatted.
                .Columns("TransactionID").Visible = False
                .Columns(0).Width = 125
                .Columns(1).Width = 100
                .Columns(2).Width = 150
                .Columns(3).Width = 150
                .Columns(4).Width = 125
                .Columns(5).Width = 130
            End With
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo(" Leaving Procedure OthersEditFetchData")
        End Try
    End Sub

    Private Sub tlsBtnPanelClose1_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelClose1.Click
        Try
            ' Hides pnl193OptionSelect1 rather than pnlOtherEdit, and restores GroupBox1 to the
            ' top.
            pnl193OptionSelect1.Visible = False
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
    Private Sub tlsBtnPanelClose2_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelClose2.Click
        Try
            pnlOtherEdit.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            ToolStrip1.Enabled = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub dgridviewOtherEdit1_DoubleClick(sender As Object, e As EventArgs) Handles dgridviewOtherEdit1.DoubleClick
        ' Double-click behaves like the panel's OK button for the selected row.
        tlsBtnPanelOk2.PerformClick()
    End Sub

    ''' <summary>
    ''' Rounds half up by adding 0.5 and flooring with Int: 1.236 with 2 digits gives 123.6 + 0.5 =
    ''' 124.1, floored to 124, so 1.24; -1.236 gives -123.1, floored to -124, so -1.24.
    ''' </summary>
    Public Function round1(ByVal nvalue As Double, ByVal ndigits As Integer) As Double 'Function to round values to the given digits
        round1 = Int(nvalue * (10 ^ ndigits) + 0.5) / (10 ^ ndigits)
    End Function
End Class
