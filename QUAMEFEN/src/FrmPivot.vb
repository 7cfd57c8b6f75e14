' Loads tax-deposit challan transactions for the current organisation and financial year into a
' pivot grid and lets the user export that grid to an Excel ML file or close the form. The load
' handler chooses one of two table sets by year, then adds row groupings and sums before binding
' the data. The export handler builds an exporter over the already-configured grid, so it works on
' whatever layout the load produced. Option Compare Text makes this file's string comparisons
' case-insensitive.
Option Compare Text

Public Class FrmPivot

    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order in which row groups are added sets their nesting, outermost first: quarter (from
    ''' 2013 only), month, challan, section, deductee. The data source is set only after every
    ''' grouping and sum has been added.
    ''' </summary>
    Private Sub FrmPivot_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Dim dt As DataTable

        ' From 2013 the 2013 tables are read and a quarter column is available. Earlier years read
        ' the older tables and get no quarter level.
        If gCurrentFinyear >= 2013 Then

            ' The nested iif renames some sections by Option1. 94I with 6 or 7 becomes 4IA or 4IB,
            ' and 94J with 3 or 4 becomes 4JA or 4JB; all other rows keep their own code. For
            ' example, a 94J row with Option1 '4' groups under 4JB. The deactivated-user clause
            ' has DeducteeID rewritten to B.DeducteeID, because both B and C carry that column.
            Dim Sql As String = "Select A.ChallanNo, A.Challanid, A.CH_Qtr, B.DateAmountPaid, B.TdsAmtUser, B.SurchargeAmtUser, " _
                               & " B.EcAmtUser, B.SHECAmtUser, B.TotalTaxdeposited, iif(B.[SectionCode]='94I' And B.[Option1]='6','4IA',iif(B.[SectionCode]='94I' And B.[Option1]='7','4IB',iif(B.[SectionCode]='94J' And B.[Option1]='3','4JA',iif(B.[SectionCode]='94J' And B.[Option1]='4','4JB',B.[SectionCode])))) as [SectionCode], C.DeducteeCode, C.FirstName " _
                               & " From HeadEntryTaxDeposit2013 A, DeducteeTransactions2013 B, Deducteemaster C" _
                               & " Where A.OrgID = '" & My.Settings.gCurrentOrgID.ToString & "' AND A.FinYear = " & gCurrentFinyear & " AND B.OrgID = A.OrgID AND B.Finyear = A.FinYear AND B.ChallanID = A.ChallanID AND C.OrgID = B.OrgID AND C.DeducteeID = B.DeducteeID" & DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear).Replace("DeducteeID", "B.DeducteeID")

            dt = DataAccessLayer.ClsDLDataManager.getTable(Sql, True, False)

            ' Added before the shared groupings, so quarter is the top row level and month falls
            ' inside it.
            Dgv.RowGroupDescriptions.Add(New Telerik.Pivot.Core.PropertyGroupDescription() With {.PropertyName = "CH_Qtr", .GroupComparer = New Telerik.Pivot.Core.GroupNameComparer(), .SortOrder = Telerik.Pivot.Core.SortOrder.Ascending, .CustomName = "Quarter"})
        Else

            ' The join and filter match the 2013 branch; only the table names differ and there is
            ' no section remapping.
            Dim Sql As String = "Select A.ChallanNo, B.DateAmountPaid, B.TdsAmtUser, B.TdsAmtUserLessPres, B.SurchargeAmtUser, B.SurAmtUserLessPres, " _
                           & " B.EcAmtUser, B.EcessAmtUserLessPres, B.SHECAmtUserLessPres, B.SHECAmtUser, B.TotalTaxdeposited, B.SectionCode, C.DeducteeCode, C.FirstName " _
                           & " From HeadEntryTaxDeposit A, DeducteeTransactions B, Deducteemaster C" _
                           & " Where A.OrgID = '" & My.Settings.gCurrentOrgID.ToString & "' AND A.FinYear = " & gCurrentFinyear & " AND B.OrgID = A.OrgID AND B.Finyear = A.FinYear AND B.ChallanID = A.ChallanID AND C.OrgID = B.OrgID AND C.DeducteeID = B.DeducteeID" & DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear).Replace("DeducteeID", "B.DeducteeID")
            dt = DataAccessLayer.ClsDLDataManager.getTable(Sql, True, False)
        End If

        ' Payment dates are bucketed by month, inside each quarter from 2013. No sort order is
        ' set for this level.
        Dgv.RowGroupDescriptions.Add(New Telerik.Pivot.Core.DateTimeGroupDescription() With {.PropertyName = "DateAmountPaid", .Step = Telerik.Pivot.Core.DateTimeStep.Month, .GroupComparer = New Telerik.Pivot.Core.GroupNameComparer(), .CustomName = "Month"})
        ' Within each month, challans are shown in ascending order of challan number.
        Dgv.RowGroupDescriptions.Add(New Telerik.Pivot.Core.PropertyGroupDescription() With {.PropertyName = "ChallanNo", .GroupComparer = New Telerik.Pivot.Core.GroupNameComparer(), .SortOrder = Telerik.Pivot.Core.SortOrder.Ascending, .CustomName = "Challan No."})
        Dgv.RowGroupDescriptions.Add(New Telerik.Pivot.Core.PropertyGroupDescription() With {.PropertyName = "SectionCode", .GroupComparer = New Telerik.Pivot.Core.GroupNameComparer(), .SortOrder = Telerik.Pivot.Core.SortOrder.Ascending, .CustomName = "Section Code"})
        Dgv.RowGroupDescriptions.Add(New Telerik.Pivot.Core.PropertyGroupDescription() With {.PropertyName = "FirstName", .GroupComparer = New Telerik.Pivot.Core.GroupNameComparer(), .SortOrder = Telerik.Pivot.Core.SortOrder.Ascending, .CustomName = "Deductee Name"})

        ' Each of the five sums reads a column that both queries select, so the same aggregates
        ' work for either year range.
        Dgv.AggregateDescriptions.Add(New Telerik.Pivot.Core.PropertyAggregateDescription() With {.PropertyName = "TdsAmtUser", .AggregateFunction = Telerik.Pivot.Core.Aggregates.AggregateFunctions.Sum, .CustomName = "Income Tax"})
        Dgv.AggregateDescriptions.Add(New Telerik.Pivot.Core.PropertyAggregateDescription() With {.PropertyName = "SurchargeAmtUser", .AggregateFunction = Telerik.Pivot.Core.Aggregates.AggregateFunctions.Sum, .CustomName = "Surcharge"})
        Dgv.AggregateDescriptions.Add(New Telerik.Pivot.Core.PropertyAggregateDescription() With {.PropertyName = "EcAmtUser", .AggregateFunction = Telerik.Pivot.Core.Aggregates.AggregateFunctions.Sum, .CustomName = "Education Cess"})
        Dgv.AggregateDescriptions.Add(New Telerik.Pivot.Core.PropertyAggregateDescription() With {.PropertyName = "SHECAmtUser", .AggregateFunction = Telerik.Pivot.Core.Aggregates.AggregateFunctions.Sum, .CustomName = "SHEC"})
        Dgv.AggregateDescriptions.Add(New Telerik.Pivot.Core.PropertyAggregateDescription() With {.PropertyName = "TotalTaxdeposited", .AggregateFunction = Telerik.Pivot.Core.Aggregates.AggregateFunctions.Sum, .CustomName = "Total Tax Deducted"})

        Dgv.DataSource = dt

    End Sub

    ''' <summary>
    ''' The exporter is built from the grid's current pivot layout, so it reflects the groupings set
    ''' up at load.
    ''' </summary>
    Private Sub TlsExport_Click(sender As System.Object, e As System.EventArgs) Handles TlsExport.Click
        exporter = New Telerik.WinControls.UI.Export.PivotExportToExcelML(Dgv)

        Dim ObjSave As New SaveFileDialog

        ObjSave.Filter = "Excel ML|*.xls"
        ObjSave.Title = "Export to File"
        ' The dialog's result is not checked; the FileName test below decides whether anything is
        ' written.
        ObjSave.ShowDialog()

        If ObjSave.FileName <> "" Then

            Try
                ' Any failure while writing is reported as the file possibly being open, and the
                ' handler then returns without exporting.
                exporter.RunExport(ObjSave.FileName)
                ShowMessage("Successfully exported to " + ObjSave.FileName, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Catch ex As Exception
                ShowMessage("Please check if the file is already open.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End Try

        End If
    End Sub
End Class
