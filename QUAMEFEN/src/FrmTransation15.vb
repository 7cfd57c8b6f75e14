' Queries TableForm15GH once, when the form loads, and binds the result to a read-only grid that
' fills the form, with a Close button docked below it. The filters come from settings,
' gCurrentFinyear and quarterSelected, so changing them afterwards does not refresh the grid.
Imports DataAccessLayer

''' <summary>
''' The Form 15G/15H income rows (TableForm15GH) of the deductee chosen in the 15G/15H screens
''' (My.Settings.G_DeducteeID, or every deductee when it is empty) for the current organisation,
''' year and quarterSelected ("Q1".."Q4"); opened embedded in FrmRegular.PnlMain.
''' </summary>
Public Class FrmTransation15
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' This is read only in Load, so it must be set before the form is shown.
    ''' </summary>
    Public quarterSelected As String = "Q1"
    Friend WithEvents DgvIncome As New Telerik.WinControls.UI.RadGridView() With {.Name = "DgvIncome", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowAddNewRow = False}
    Friend WithEvents BtnClose As New Telerik.WinControls.UI.RadButton() With {.Name = "BtnClose", .Text = "Close", .Dock = DockStyle.Bottom}

    Public Sub New()
        Me.Name = "FrmTransation15"
        Me.Text = "Form 15G/15H Details"
        Me.ClientSize = New Size(900, 500)
        Me.Controls.Add(DgvIncome)
        Me.Controls.Add(BtnClose)
    End Sub

    Private Sub FrmTransation15_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Dim sql As String = "Select * From TableForm15GH Where OrgId = ? And FinYear = ? And Quarter = ?"
            ' OleDb placeholders are positional and their names are ignored, so the deductee
            ' filter and its parameter must both come last, matching the order of the ? marks.
            If My.Settings.G_DeducteeID <> "" Then sql &= " And DeducteeID = ?"
            Using con As New OleDb.OleDbConnection(ClsDLDataManager.filepath), cmd As New OleDb.OleDbCommand(sql & " Order By DeducteeCode", con)
                cmd.Parameters.AddWithValue("@OrgId", My.Settings.gCurrentOrgID.ToString)
                cmd.Parameters.AddWithValue("@FinYear", gCurrentFinyear)
                cmd.Parameters.AddWithValue("@Quarter", quarterSelected)
                If My.Settings.G_DeducteeID <> "" Then cmd.Parameters.AddWithValue("@DeducteeID", My.Settings.G_DeducteeID)
                Dim dt As New DataTable
                Using da As New OleDb.OleDbDataAdapter(cmd)
                    da.Fill(dt)
                End Using
                DgvIncome.DataSource = dt
            End Using
        Catch ex As Exception
            ' On any failure the grid stays unbound and the exception is passed to
            ' Clslogger.LogInfo.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub BtnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
