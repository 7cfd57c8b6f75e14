''' <summary>
''' Older correction screen (opened by frmFillingOption): lists the quarter's deductee rows of the
''' correction statement in DGVDeductee1; its Status column (Column40) is filled by
''' Frmrevisedselection with Update/ADD/Delete. AcknowledgePassed tells whether frmAcknowledgementNo
''' accepted the original statement. Written from those callers.
''' </summary>
Public Class FrmRevisedFilling
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents DGVDeductee1 As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSelection As Telerik.WinControls.UI.RadButton
    Public AcknowledgePassed As Boolean = False

    Public Sub New()
        ' Turning off the new-row line keeps the grid's rows equal to the deductee rows loaded
        ' below.
        DGVDeductee1 = New System.Windows.Forms.DataGridView With {.Name = "DGVDeductee1", .Dock = DockStyle.Fill, .AllowUserToAddRows = False}
        BtnSelection = New Telerik.WinControls.UI.RadButton With {.Name = "BtnSelection", .Text = "Set Status", .Dock = DockStyle.Bottom}
        ' The Fill grid is added before the bottom-docked button, so the button takes its strip
        ' first and the grid fills what is left.
        Controls.Add(DGVDeductee1)
        Controls.Add(BtnSelection)
        Name = "FrmRevisedFilling"
        Text = "Correction Statement - Deductee Rows"
        ClientSize = New Size(900, 500)
    End Sub

    Private Sub FrmRevisedFilling_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dt As New DataTable
        ' Any "Provider=...;" part is cut from the shared connection string, because SqlConnection
        ' rejects that keyword.
        Dim cs As String = System.Text.RegularExpressions.Regex.Replace(DataAccessLayer.ClsDLDataManager.sqlConnstr, "Provider.*?;", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        ' The rows are limited to the current organisation, financial year and quarter, which are
        ' passed as parameters.
        Using cn As New Global.SqlConnection(cs), cmd As New Global.SqlCommand("SELECT * FROM DeducteeTransactionsRevised WHERE Orgid = @Orgid AND Finyear = @Finyear AND DDqtr = @Qtr", cn)
            cmd.Parameters.AddWithValue("@Orgid", My.Settings.gCurrentOrgID.ToString)
            cmd.Parameters.AddWithValue("@Finyear", gCurrentFinyear)
            cmd.Parameters.AddWithValue("@Qtr", gCurrentQuarter)
            cn.Open()
            Using rd = cmd.ExecuteReader()
                dt.Load(rd)
            End Using
        End Using
        DGVDeductee1.DataSource = dt
        ' The unbound Status column is added after binding, so it appears after every data column.
        DGVDeductee1.Columns.Add("Column40", "Status")
    End Sub

    Private Sub BtnSelection_Click(sender As Object, e As EventArgs) Handles BtnSelection.Click
        Frmrevisedselection.ShowDialog(Me)
    End Sub
End Class
