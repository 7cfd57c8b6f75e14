' Holds the revised salary form's shared per-employee state and the handlers that guard its three
' detail grids (allowances, 80C and other Chapter VI-A deductions). A new grid row is refused
' while its key cells are empty; once a row is accepted it gets a fresh GUID string as its row id.
' Some deduction choices are limited by financial year. The constructor turns on composited
' painting, and Option Compare Text makes the = string comparisons in this file ignore case.
Option Compare Text

Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports System.Data.SqlClient

Partial Public Class FrmSalaryDetailsRevised
    Inherits Telerik.WinControls.UI.RadForm

    Public bAddNewRevised As Boolean = False
    Dim strNum As String = ""

    ''' <summary>
    ''' These initializers run once, when the form instance is created. Later changes to
    ''' My.Settings, such as btnCreateMaster blanking G_DeducteeID, do not reach empid, Orgid or
    ''' finy.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim Orgid As String = My.Settings.gCurrentOrgID
    Dim finy As Int32 = gCurrentFinyear

    ''' <summary>
    ''' Field initializers run in declaration order, so empid and finy already hold their values
    ''' when SalaryObject is built. Moving this line above them would pass empty defaults.
    ''' </summary>
    Dim SalaryObject As New ClsDLSalaryDetails(empid, finy, True)
    Dim fetchingdata As Boolean = True
    Dim pauseUpdate As Boolean = False
    Dim ConMenu As New ContextMenu
    Dim Dt80C As New DataTable
    Dim DtOtherSalary As New DataTable
    Dim DTAllow As New DataTable

    ''' <summary>
    ''' Puts "0" into each listed box whose trimmed text is empty, so those boxes always hold some
    ''' text. Non-blank text is not checked, and boxes not listed here are left as they are.
    ''' </summary>
    Private Sub checkblancktextbox()
        If Trim(TxtFld1a.Text) = "" Then
            TxtFld1a.Text = "0"
        End If
        If Trim(TxtFld1b.Text) = "" Then
            TxtFld1b.Text = "0"
        End If
        If Trim(TxtFld1c.Text) = "" Then
            TxtFld1c.Text = "0"
        End If
        If Trim(TxtFld2.Text) = "" Then
            TxtFld2.Text = "0"
        End If
        If Trim(TxtFld4b.Text) = "" Then
            TxtFld4b.Text = "0"
        End If
        If Trim(TxtFld4c.Text) = "" Then
            TxtFld4c.Text = "0"
        End If
        If Trim(TxtFld6.Text) = "" Then
            TxtFld6.Text = "0"
        End If
        If Trim(TxtFld7.Text) = "" Then
            TxtFld7.Text = "0"
        End If
        If Trim(TxtFld8.Text) = "" Then
            TxtFld8.Text = "0"
        End If
        If Trim(TxtFld10.Text) = "" Then
            TxtFld10.Text = "0"
        End If
        If Trim(TxtFld11.Text) = "" Then
            TxtFld11.Text = "0"
        End If
        If Trim(TxtFld12.Text) = "" Then
            TxtFld12.Text = "0"
        End If
        If Trim(TxtSurcharge.Text) = "" Then
            TxtSurcharge.Text = "0"
        End If
        If Trim(TxtEcess.Text) = "" Then
            TxtEcess.Text = "0"
        End If
        If Trim(TxtSHEC.Text) = "" Then
            TxtSHEC.Text = "0"
        End If
        If Trim(TxtFld13III.Text) = "" Then
            TxtFld13III.Text = "0"
        End If
        If Trim(TxtFld15.Text) = "" Then
            TxtFld15.Text = "0"
        End If
        If Trim(TxtFld16.Text) = "" Then
            TxtFld16.Text = "0"
        End If
        If Trim(TxtFld17.Text) = "" Then
            TxtFld17.Text = "0"
        End If
    End Sub
    Private Sub btnCreateMaster_Click(sender As System.Object, e As System.EventArgs) Handles btnCreateMaster.Click
        Try
            ' The setting is blanked before the master dialog opens. This form's empid field keeps
            ' the ID it read at construction.
            My.Settings.G_DeducteeID = ""

            Call FrmDeducteeMasterRevised.ShowDialog(Me)
            ' ShowDialog is modal, so this line runs only after the dialog has closed.
            FrmDeducteeMasterRevised.BringToFront()
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' For the NSC IX issue choice, years from 2013 on leave the edit open, while earlier years end
    ''' it. For example, gCurrentFinyear 2012 calls EndEdit. The local finy hides the field and
    ''' reads the global afresh.
    ''' </summary>
    Private Sub CmbDsc80C_SelectedIndexChanged(sender As Object, e As System.EventArgs)
        Dim nature As String = ""
        nature = CType(sender, RadDropDownListEditorElement).Text
        Dim nature1 As String = nature.Trim.ToUpper
        If nature1 = "National saving certificate (IX issue)".ToUpper Then
            Dim finy As Int32 = gCurrentFinyear
            If finy >= 2013 Then
            Else
                DgvChapterVIA80C.EndEdit()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Blocks choosing 80TTA for years before 2012: the position change is cancelled and the editor
    ''' text is cleared. For example, 2011 is refused and 2012 is allowed.
    ''' </summary>
    Private Sub CmbDsc80TTA_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs)
        Dim nature As String = ""
        nature = CType(sender, RadDropDownListEditorElement).Text
        Dim nature1 As String = nature.Trim.ToUpper
        If nature1 = "Deduction under section 80TTA".ToUpper Then
            Dim finy As Int32 = gCurrentFinyear
            If finy >= 2012 Then
            Else
                e.Cancel = True
                CType(sender, RadDropDownListEditorElement).Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs after the selection has changed. For 80TTA before 2012, it ends the edit in the Others
    ''' grid.
    ''' </summary>
    Private Sub CmbDsc80TTA_SelectedIndexChanged(sender As Object, e As System.EventArgs)
        Dim nature As String = ""
        nature = CType(sender, RadDropDownListEditorElement).Text
        Dim nature1 As String = nature.Trim.ToUpper
        If nature1 = "Deduction under section 80TTA".ToUpper Then
            Dim finy As Int32 = gCurrentFinyear
            If finy >= 2012 Then
            Else
                DgvChapterVIAOthers.EndEdit()
            End If
        End If
    End Sub
    Public Sub New()

        InitializeComponent()

        ' Reading Me.Handle makes sure the window handle exists. The Or keeps the other
        ' extended-style bits and adds only WS_EX_COMPOSITED.
        Dim param As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        param = param Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, param)

    End Sub

    ''' <summary>
    ''' Runs once the new row has been committed, and stamps it with a fresh GUID string, found
    ''' through its index in Rows.
    ''' </summary>
    Private Sub DGVAllowances_UserAddedRow(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow

        If DGVAllowances.Rows.Count >= 1 Then
            DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString
        End If
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddedRow(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If DgvChapterVIAOthers.Rows.Count >= 1 Then

            ' Same row-id stamping as the allowances grid, using this grid's ColumnRowidOther
            ' cell.
            DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
        End If
    End Sub

    Private Sub DgvChapterVIA80C_UserAddedRow(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If DgvChapterVIA80C.Rows.Count >= 1 Then

            DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString
        End If
    End Sub

    ''' <summary>
    ''' The row is refused only when both AllDesc and AllAmt are Nothing. If either one is filled,
    ''' the row is added. And evaluates both sides.
    ''' </summary>
    Private Sub DGVAllowances_UserAddingRow(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim GridViewNewRowInfo As GridViewNewRowInfo = DGVAllowances.MasterView.TableAddNewRow
        If CType(GridViewNewRowInfo, GridViewRowInfo).Cells("AllDesc").Value Is Nothing And _
            CType(GridViewNewRowInfo, GridViewRowInfo).Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
        End If

        ' Clearing the local reference leaves the grid's new row as it is.
        GridViewNewRowInfo = Nothing
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddingRow(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim GridViewNewRowInfo As GridViewNewRowInfo = DgvChapterVIAOthers.MasterView.TableAddNewRow

        ' Only the fourth cell (index 3) decides here. Other cells may be empty, and the row is
        ' still added.
        If CType(GridViewNewRowInfo, GridViewRowInfo).Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If

        GridViewNewRowInfo = Nothing
    End Sub

    Private Sub DgvChapterVIA80C_UserAddingRow(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim GridViewNewRowInfo As GridViewNewRowInfo = DgvChapterVIA80C.MasterView.TableAddNewRow

        ' Same rule as the Others grid: an empty fourth cell cancels the add.
        If CType(GridViewNewRowInfo, GridViewRowInfo).Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If

        GridViewNewRowInfo = Nothing
    End Sub

End Class
