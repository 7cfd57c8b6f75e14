' Runs one deductee's salary and tax details screen. It loads the deductee's identity fields from
' a data reader and mirrors edits into the shared SalaryObject. UpdateTDSDetails recomputes the
' tax, rebate and balance fields. Two flags, fetchingdata and pauseUpdate, decide whether the
' TextChanged, ValueChanged and SelectedIndexChanged handlers recalculate, so filling controls
' from code does not always trigger a recalculation. Writing TxtFld15 or TxtFld16 recomputes
' TxtFld17, whose handler copies it into SalaryObject.fld17. The grid handlers give each new row a
' GUID id and cancel new rows that lack key cells.
Option Compare Text
Imports System.Data.OleDb
Imports System.Security
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm

    Dim empid As String = My.Settings.G_DeducteeID
    Dim Orgid As String = My.Settings.gCurrentOrgID
    Dim finy As Integer = gCurrentFinyear
    ''' <summary>
    ''' SalaryObject is built from empid and finy when the form is created, so switching deductees
    ''' later also needs SalaryObject.Empid updated, as Button3_Click does.
    ''' </summary>
    Dim SalaryObject As New ClsDLSalaryDetails(empid, finy, False)
    ''' <summary>
    ''' While True, the DOB, gender and TxtFld15/16 handlers skip recalculation; it starts True so
    ''' loading values into controls does not recompute.
    ''' </summary>
    Dim fetchingdata As Boolean = True
    ''' <summary>
    ''' UpdateTDSDetails holds this True only while writing TxtFld12 through TxtSHEC, and clears it
    ''' before writing TxtFld15 so that write still runs the TxtFld15/16 handler.
    ''' </summary>
    Dim pauseUpdate As Boolean = False
    ''' <summary>
    ''' One empty menu is shared by every box in DisableRightClick; assigning it replaces each box's
    ''' default edit menu.
    ''' </summary>
    Dim ConMenu As New ContextMenu

    'This routine disables right click on Textboxes on Salary Details screen

    Private Sub TxtFld9II_TextChanged(sender As Object, e As EventArgs) Handles TxtFld9II.TextChanged,
            TxtFld9I.TextChanged
        ' Val turns non-numeric text into 0, so "1500" and "abc" give 1500.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub
    Private Sub TxtFld1a_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld1a.KeyPress,
        TxtFld1b.KeyPress, TxtFld2.KeyPress, TxtFld4b.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld12.KeyPress, TxtFld8.KeyPress,
                TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld1c.KeyPress, TxtFld17.KeyPress, TxtFld16.KeyPress, TxtFld15.KeyPress,
                    TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress
        DecimalValidsal(sender, e)
    End Sub
    Private Sub TxtFld11_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFld11.TextChanged

    End Sub

    Private Sub TxtFld15_TextChanged(sender As Object, e As EventArgs) Handles TxtFld16.TextChanged, TxtFld15.TextChanged
        If fetchingdata Or pauseUpdate Then Exit Sub
        SalaryObject.fld15 = Val(TxtFld15.Text)
        SalaryObject.fld16 = Val(TxtFld16.Text)
        ' For example, 12000 in TxtFld15 and 9500 in TxtFld16 give 2500; setting TxtFld17 then
        ' fires TxtFld17_TextChanged, which stores it in fld17.
        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)
    End Sub

    Private Sub Label40_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Fills identity fields from the first row of the deductee reader. Any exception is swallowed,
    ''' and the Finally block always closes an open reader.
    ''' </summary>
    Sub GetDeducteeData(ByVal DeducteeId As String)
        Dim dr As OleDb.OleDbDataReader = Nothing
        Try
            Dim genderidx As Integer
            dr = SalaryObject.getDeducteeDR(DeducteeId, False)
            If dr IsNot Nothing AndAlso dr.HasRows = True Then
                dr.Read()
                genderidx = Val(Convert.ToString(dr("gender")))
                ' A gender code outside 0..1 falls back to index 0. Setting SelectedIndex fires
                ' CmbGender_SelectedIndexChanged, which recalculates unless fetchingdata is True.
                CmbGender.SelectedIndex = IIf(genderidx < 0 Or genderidx > 1, 0, genderidx)
                txtName.Text = Convert.ToString(dr("FirstName"))
                TxtPAN.Text = Convert.ToString(dr("PAN"))
                RecState = Convert.ToString(dr("RecState"))
                ' If short-circuits, so Convert.ToDateTime only runs on a non-blank value; a blank
                ' join date becomes 1 Jan 1900.
                SalaryObject.DateOfjoin = If(Convert.ToString(dr("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dr("DateOfJoining")))
                ' IIf evaluates all its arguments, so the inner test also runs on a null value;
                ' Convert.ToString turns DBNull into "", so it also falls back to 1 Jan 1900.
                DateTimePickerDOB.Value = IIf(IsDBNull(dr("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(dr("DateofBirth")).Trim <> "", dr("DateofBirth"), CDate("1-jan-1900")))
            Else
                DateTimePickerDOB.Value = CDate("01-01-1900")
                CmbGender.SelectedIndex = 0
            End If
        Catch ex As Exception

        Finally
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try
    End Sub
    Private Sub DateTimePickerDOB_LostFocus(sender As Object, e As EventArgs) Handles DateTimePickerDOB.LostFocus

    End Sub
    Private Sub DateTimePickerDOB_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerDOB.ValueChanged
        SalaryObject.DateOfBirth = DateTimePickerDOB.Value
        If Not fetchingdata Then UpdateTDSDetails()
    End Sub

    Function UpdateTDSDetails() As Boolean
        Dim FinalBal As String = ""
        Dim retval As Boolean
        Try
            retval = False
            ' calculateSalaryDetails must run first, because it fills fld12, surcharge, Ecess and
            ' SHEC, which are read below.
            SalaryObject.calculateSalaryDetails(roundoffsalflag, RecState)
            pauseUpdate = True
            TxtFld12.Text = SalaryObject.fld12
            If gCurrentFinyear >= 2013 Then
                ' From 2013 on, the rebate depends on RecState read fresh from DeducteeMaster for
                ' the current settings ids, with quotes doubled inside the SQL literals.
                Dim RecState1 As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID.Replace("'", "''") & "' AND DeducteeID = '" & My.Settings.G_DeducteeID.Replace("'", "''") & "'")
                If RecState1 = "1" Then
                    ' Example: TxtFld11 480000 and fld12 3500 give rebate 2000 and 1500 after it;
                    ' fld12 1200 gives rebate 1200 and 0 after; TxtFld11 520000 gives rebate 0.
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 2000 Then
                            TxtRebate.Text = "2000"
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            Else
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If

            TxtSurcharge.Text = SalaryObject.surcharge
            TxtEcess.Text = SalaryObject.Ecess
            TxtSHEC.Text = SalaryObject.SHEC
            pauseUpdate = False
            If roundoffsalflag = True Then
                ' Each component is rounded half away from zero before summing, and TxtFld13III is
                ' subtracted unrounded: 1500.5, 0, 30.01 and 15.5 round to 1501, 0, 30 and 16,
                ' then minus 500 gives 1047.
                FinalBal = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
            Else
                ' Without rounding, the same sum is formatted to two decimals, e.g. 1546.51.
                FinalBal = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")
            End If
            ' pauseUpdate is already False, so this write runs TxtFld15_TextChanged, which updates
            ' fld15, fld16 and TxtFld17 unless fetchingdata is True.
            TxtFld15.Text = FinalBal

            retval = True
        Catch ex As Exception
            ' Clears the pause on failure so the TxtFld15/16 handler is not left blocked; fields
            ' written before the error keep their new values.
            pauseUpdate = False

            retval = False
        End Try
        Return retval
    End Function
    Private Sub CmbGender_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbGender.SelectedIndexChanged
        ' The combo index is stored directly as the gender code, so the item order must match the
        ' stored values 0 and 1.
        SalaryObject.gender = CmbGender.SelectedIndex
        If Not fetchingdata Then UpdateTDSDetails()
    End Sub

    Sub DisableRightClick()
        TxtFld1a.ContextMenu = ConMenu
        TxtFld1b.ContextMenu = ConMenu
        TxtFld1c.ContextMenu = ConMenu
        TxtFld2.ContextMenu = ConMenu
        TxtFld4b.ContextMenu = ConMenu
        TxtFld4c.ContextMenu = ConMenu
        TxtFld6.ContextMenu = ConMenu
        TxtFld7.ContextMenu = ConMenu
        TxtFld8.ContextMenu = ConMenu
        TxtFld10.ContextMenu = ConMenu
        TxtFld11.ContextMenu = ConMenu
        TxtFld12.ContextMenu = ConMenu
        TxtSurcharge.ContextMenu = ConMenu
        TxtEcess.ContextMenu = ConMenu
        TxtSHEC.ContextMenu = ConMenu
        TxtFld13III.ContextMenu = ConMenu
        TxtFld15.ContextMenu = ConMenu
        TxtFld16.ContextMenu = ConMenu
    End Sub


    Private Sub TxtPAN_TextChanged(sender As Object, e As EventArgs) Handles TxtPAN.TextChanged

    End Sub

    Sub CalcTaxDeposit()
        Dim tmp As Double = 0
        tmp = SalaryObject.getTaxDeposit(False)
        ' Writing txtFld16Edit runs its TextChanged handler, which copies the value into TxtFld16.
        Me.txtFld16Edit.Text = tmp

    End Sub

    Private Sub TxtFld17_TextChanged(sender As Object, e As EventArgs) Handles TxtFld17.TextChanged
        SalaryObject.fld17 = Val(TxtFld17.Text)
    End Sub

    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(sender, e)
    End Sub

    Private Sub txtFld16Edit_TextChanged(sender As Object, e As EventArgs) Handles txtFld16Edit.TextChanged
        ' A blank box falls back to the computed deposit; any other text overrides TxtFld16.
        ' Either write runs TxtFld15_TextChanged and recomputes TxtFld17 unless a flag is set.
        If Me.txtFld16Edit.Text.Trim = "" Then
            Me.TxtFld16.Text = SalaryObject.getTaxDeposit(False)
        Else
            Me.TxtFld16.Text = Me.txtFld16Edit.Text
        End If
        ' fld16Edit is 0 when the box is blank, since Val("") is 0.
        SalaryObject.fld16Edit = Val(Me.txtFld16Edit.Text)
    End Sub

    Private Sub TxtEcess_Leave(sender As Object, e As EventArgs) Handles TxtFld1a.Leave, TxtFld1b.Leave, TxtFld2.Leave, TxtFld4b.Leave, TxtFld4c.Leave, TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave,
        TxtFld12.Leave, TxtFld11.Leave, TxtFld10.Leave, TxtFld1c.Leave,
            TxtFld17.Leave, TxtFld16.Leave, TxtFld15.Leave, TxtFld13III.Leave,
                TxtSHEC.Leave, TxtEcess.Leave, TxtSurcharge.Leave

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            'Select Deductee form will be opened
            gCurrentFormCode = "24QE"
            ' The form code reads "24QE" only while the search dialog is open, and is then set
            ' back to "24Q".
            FrmSearchDeductee.ShowDialog(Me)
            gCurrentFormCode = "24Q"
            Dim genderidx As Integer = 0
            ' An empty id after the dialog leaves the form unchanged.
            If My.Settings.G_DeducteeID = "" Then Exit Sub

            Dim dr As OleDb.OleDbDataReader = SalaryObject.getDeducteeDR(My.Settings.G_DeducteeID, False)
            If dr IsNot Nothing AndAlso dr.HasRows = True Then
                dr.Read()
                ' Both empid and SalaryObject.Empid move to the chosen deductee, so the later
                ' getTaxDeposit call uses it.
                empid = My.Settings.G_DeducteeID
                SalaryObject.Empid = My.Settings.G_DeducteeID
                genderidx = Val(Convert.ToString(dr("Gender")))
                txtName.Text = Convert.ToString(dr("FirstName"))
                TxtPAN.Text = Convert.ToString(dr("PAN"))
                RecState = Convert.ToString(dr("RecState"))
                SalaryObject.DateOfjoin = If(Convert.ToString(dr("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dr("DateOfJoining")))
                DateTimePickerDOB.Value = IIf(IsDBNull(dr("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(dr("DateofBirth")).Trim <> "", dr("DateofBirth"), CDate("1-jan-1900")))
                ' Gender is set after the DOB here, the reverse of GetDeducteeData; each
                ' assignment may trigger a recalculation if fetchingdata is False.
                CmbGender.SelectedIndex = IIf(genderidx < 0 Or genderidx > 1, 0, genderidx)

                SalaryObject.Empid = empid
                Me.TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                dr.Close()
            Else
                DateTimePickerDOB.Value = CDate("01-01-1900")
                CmbGender.SelectedIndex = 0
            End If
        Catch ex As Exception
            ' Errors are shown to the user, whereas GetDeducteeData discards them.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub CmbDsc80C_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dsc As String = ""
        ' sender must be the grid's drop-down editor element, or the cast throws.
        dsc = CType(CType(sender, Telerik.WinControls.UI.RadDropDownListEditorElement), Telerik.WinControls.RadItem).Text
        If dsc.Trim.ToUpper = "National saving certificate (IX issue)".ToUpper Then
            ' For years from 2013 on, nothing happens; for earlier years the grid's pending edit
            ' is committed.
            Select Case gCurrentFinyear
                Case Is >= 2013
                Case Else
                    DgvChapterVIA80C.EndEdit()
            End Select
        End If
    End Sub
    Private Sub CmbDsc80TTA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dsc As String = ""
        dsc = CType(CType(sender, Telerik.WinControls.UI.RadDropDownListEditorElement), Telerik.WinControls.RadItem).Text
        If dsc.Trim.ToUpper = "Deduction under section 80TTA".ToUpper OrElse dsc.Trim.ToUpper = "Deduction under section 80GGA".ToUpper Then
            Select Case gCurrentFinyear
                ' The cutoff here is 2012, one year earlier than the 80C handler.
                Case Is >= 2012
                Case Else
                    DgvChapterVIAOthers.EndEdit()
            End Select
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED makes Windows paint the form and its children double-buffered, which
        ' reduces flicker on this control-heavy form.
        style = style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, style)

        ' Wired after InitializeComponent because the command bar and its menu must already exist.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening

    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)

        ' This will disable opening Customize context menu for CommandBarStripElement
        e.Cancel = True

    End Sub

    Private Sub DGVAllowances_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        If DGVAllowances.Rows.Count < 1 Then Exit Sub
        ' Each row a user adds gets a new GUID as its row id, so rows can be told apart before and
        ' after saving.
        DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If DgvChapterVIAOthers.Rows.Count < 1 Then Exit Sub
        DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
    End Sub

    Private Sub DgvChapterVIA80C_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If DgvChapterVIA80C.Rows.Count < 1 Then Exit Sub
        DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString
    End Sub

    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click
        ' Attachments are only allowed once a row for this salary id exists in
        ' EmployeesalaryDetails.
        If Val(ClsDLDataManager.GetScalarValue("Select Count(*) from EmployeesalaryDetails where salaryid='" & Convert.ToString(SalaryObject.Salaryid).Replace("'", "''") & "'")) = 0 Then
            ShowMessage("Please save the Annexure-II first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim frm As New FrmAttachFiles
        ' The attach form receives this record's org and salary ids and shows as a dialog owned by
        ' this form.
        frm.TranType = 4
        frm.OrgID = SalaryObject.Orgid
        frm.TranID = SalaryObject.Salaryid
        frm.ShowDialog(Me)
    End Sub

    Private Sub CmbGender_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs)

    End Sub

    Private Sub DGVAllowances_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim gv As GridViewNewRowInfo = Me.DGVAllowances.MasterView.TableAddNewRow
        ' A new allowance row is cancelled only when both description and amount are empty; one of
        ' them is enough to keep it.
        If gv.Cells("AllDesc").Value Is Nothing And gv.Cells("AllAmt").Value Is Nothing Then e.Cancel = True
        gv = Nothing
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim gv As GridViewNewRowInfo = Me.DgvChapterVIAOthers.MasterView.TableAddNewRow
        ' The cell is picked by position, so reordering the grid's columns changes which cell
        ' blocks empty rows.
        If gv.Cells(3).Value Is Nothing Then e.Cancel = True
        gv = Nothing
    End Sub

    Private Sub DgvChapterVIA80C_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim gv As GridViewNewRowInfo = Me.DgvChapterVIA80C.MasterView.TableAddNewRow
        ' As in the other grid, a new row with no value in cell 3 is rejected.
        If gv.Cells(3).Value Is Nothing Then e.Cancel = True
        gv = Nothing
    End Sub

End Class
