' Runs the deductee and tax part of the revised salary form. Typing in txtName lists matching rows
' of DeducteeMaster in a list view, and choosing a row loads the deductee's details and then the
' salary figures, Chapter VI-A grids and allowances grid. TextChanged handlers keep derived boxes
' and SalaryObject in step, and UpdateTDSDetails recalculates tax through SalaryObject. The shared
' flags fetchingdata and pauseUpdate make the handlers that check them skip while boxes are filled
' by code. Delete runs one batch of statements, refreshes the deductee grid and clears the form.
Option Compare Text
Imports System.Windows.Forms.control
Imports DataObjects
Imports GenerateSelectionQuary
Imports Telerik.WinControls.UI
Imports Microsoft.VisualBasic.ApplicationServices
Imports Telerik.WinControls
Partial Public Class FrmSalaryDetailsRevised
    Inherits RadForm

    Private Sub TxtFld9II_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld9II.KeyPress
        DecimalValidsal(sender, e)
    End Sub
    Private Sub TxtFld9II_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld9II.TextChanged, TxtFld9I.TextChanged
        ' Val turns empty or non-numeric text into 0, so the blank TxtFld9I left by ClearTextField
        ' counts as 0; for example 9I "1500" and 9II "250.5" give 1750.5. This handler has no
        ' fetchingdata check, so it also runs during loading.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub
    Private Sub TxtFld1a_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld1a.KeyPress, TxtFld1b.KeyPress, TxtFld1c.KeyPress, TxtFld2.KeyPress, TxtFld4b.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld10.KeyPress, TxtFld11.KeyPress, TxtFld12.KeyPress, TxtSurcharge.KeyPress, TxtEcess.KeyPress, TxtSHEC.KeyPress, TxtFld13III.KeyPress, TxtFld15.KeyPress, TxtFld16.KeyPress, TxtFld17.KeyPress
        DecimalValidsal(sender, e)
    End Sub
    Private Sub TxtFld15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld15.TextChanged, TxtFld16.TextChanged
        ' While FillSalaryTextBox fills the boxes (fetchingdata) or UpdateTDSDetails writes its
        ' results (pauseUpdate), this handler leaves SalaryObject and TxtFld17 alone, so
        ' half-loaded values are not pushed.
        If fetchingdata = True Or pauseUpdate = True Then
            Exit Sub

        End If
        SalaryObject.fld15 = Val(TxtFld15.Text)
        SalaryObject.fld16 = Val(TxtFld16.Text)
        ' For example, 12000 payable less 9000 deposited gives 3000. Setting TxtFld17 runs
        ' TxtFld17_TextChanged, which stores the value in SalaryObject.fld17.
        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)
    End Sub

    Private Sub Label40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Reads one deductee row through SalaryObject.getDeducteeDR and fills the name, PAN, RecState,
    ''' joining date, birth date and gender. RecState is later passed to calculateSalaryDetails.
    ''' When no row comes back, only the birth date and gender are reset to defaults. Any exception
    ''' is swallowed, so the caller gets no signal that loading failed.
    ''' </summary>
    Public Sub GetDeducteeData(ByVal DeducteeId As String)
        Dim dr As OleDb.OleDbDataReader = Nothing
        Try
            dr = SalaryObject.getDeducteeDR(DeducteeId, True)
            If Not dr Is Nothing AndAlso dr.HasRows = True Then
                dr.Read()
                txtName.Text = Convert.ToString(dr.Item("FirstName"))
                TxtPAN.Text = Convert.ToString(dr.Item("PAN"))
                RecState = Convert.ToString(dr.Item("RecState"))
                ' Convert.ToString gives "" for DBNull, so a null or blank joining date both
                ' become 1-Jan-1900.
                SalaryObject.DateOfjoin = If(Convert.ToString(dr.Item("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dr.Item("DateOfJoining")))
                ' A null or blank birth date also falls back to 1-Jan-1900. Setting Value runs
                ' DateTimePickerDOB_ValueChanged, which copies it into SalaryObject.DateOfBirth.
                DateTimePickerDOB.Value = IIf(IsDBNull(dr.Item("DateofBirth")) = True, CDate("1-jan-1900"), IIf(Convert.ToString(dr.Item("DateofBirth")).Trim <> "", dr.Item("DateofBirth"), CDate("1-jan-1900")))
                Dim gender As Integer = CInt(Val(Convert.ToString(dr.Item("gender"))))
                ' Only 0 and 1 are kept as gender indexes: a stored "2" or a blank (Val gives 0)
                ' selects index 0. Changing the index runs CmbGender_SelectedIndexChanged.
                CmbGender.SelectedIndex = IIf(gender < 0 Or gender > 1, 0, gender)
                ' The name box stays editable only in add-new mode, matching the check in
                ' txtName_TextChanged.
                If bAddNewRevised = True Then
                    txtName.Enabled = True
                Else
                    txtName.Enabled = False
                End If
            Else
                DateTimePickerDOB.Value = CDate("01-01-1900")
                CmbGender.SelectedIndex = 0
            End If

        Catch ex As Exception


        Finally
            ' Closing in Finally releases the reader even when a field read throws.
            If Not dr Is Nothing Then
                dr.Close()
            End If
        End Try

    End Sub
    Private Sub DateTimePickerDOB_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePickerDOB.LostFocus

    End Sub

    ''' <summary>
    ''' Runs for every change, including those made by GetDeducteeData, so SalaryObject always holds
    ''' the shown birth date.
    ''' </summary>
    Private Sub DateTimePickerDOB_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePickerDOB.ValueChanged
        SalaryObject.DateOfBirth = DateTimePickerDOB.Value
    End Sub
    ''' <summary>
    ''' Has SalaryObject recalculate with the rounding flag and RecState, then shows fld12,
    ''' surcharge, Ecess and SHEC. Tax payable is their sum less TxtFld13III: 10000 + 0 + 200 + 100
    ''' - 500 = 9800, shown as "9800" when rounding or "9800.00" otherwise. Returns True only if
    ''' every step finishes.
    ''' </summary>
    Public Function UpdateTDSDetails() As Boolean
        Dim taxValue As String = ""
        Dim ret As Boolean = False
        Try
            ret = False
            Call SalaryObject.calculateSalaryDetails(roundoffsalflag, RecState)
            ' Handlers that check pauseUpdate, such as TxtFld15_TextChanged, skip while these four
            ' boxes are written.
            pauseUpdate = True
            TxtFld12.Text = SalaryObject.fld12
            TxtSurcharge.Text = SalaryObject.surcharge
            TxtEcess.Text = SalaryObject.Ecess
            TxtSHEC.Text = SalaryObject.SHEC
            pauseUpdate = False
            If roundoffsalflag = True Then
                ' Math.Round with 0 digits rounds halves to the even number, so 9800.5 becomes
                ' 9800 and 9801.5 becomes 9802.
                taxValue = Math.Round(Val(TxtFld12.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), 0)

            Else
                taxValue = Format(Val(TxtFld12.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")

            End If
            ' pauseUpdate is already cleared here, so this assignment runs TxtFld15_TextChanged.
            ' Unless fetchingdata is set, that stores fld15 and refreshes TxtFld17.
            TxtFld15.Text = taxValue
            ret = True

        Catch ex As Exception
            ' Clearing the flag on failure keeps later edits from being ignored for good.
            pauseUpdate = False
            ret = False
        End Try
        Return ret
    End Function
    Private Sub CmbGender_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbGender.SelectedIndexChanged
        ' The gender index is stored before recalculating, because calculateSalaryDetails reads
        ' SalaryObject. No recalculation happens while fetchingdata is set.
        SalaryObject.gender = CmbGender.SelectedIndex
        If Not fetchingdata Then
            UpdateTDSDetails()
        End If
    End Sub
    ''' <summary>
    ''' Gives each numeric box the form's ConMenu in place of the default text box context menu.
    ''' </summary>
    Public Sub DisableRightClick()
        TxtFld1a.ContextMenu = Me.ConMenu
        TxtFld1b.ContextMenu = Me.ConMenu
        TxtFld1c.ContextMenu = Me.ConMenu
        TxtFld2.ContextMenu = Me.ConMenu
        TxtFld4b.ContextMenu = Me.ConMenu
        TxtFld4c.ContextMenu = Me.ConMenu
        TxtFld6.ContextMenu = Me.ConMenu
        TxtFld7.ContextMenu = Me.ConMenu
        TxtFld8.ContextMenu = Me.ConMenu
        TxtFld10.ContextMenu = Me.ConMenu
        TxtFld11.ContextMenu = Me.ConMenu
        TxtFld12.ContextMenu = Me.ConMenu
        TxtSurcharge.ContextMenu = Me.ConMenu
        TxtEcess.ContextMenu = Me.ConMenu
        TxtSHEC.ContextMenu = Me.ConMenu
        TxtFld13III.ContextMenu = Me.ConMenu
        TxtFld15.ContextMenu = Me.ConMenu
        TxtFld16.ContextMenu = Me.ConMenu

    End Sub
    Public Sub CalcTaxDeposit()
        Dim ttf = SalaryObject.getTaxDeposit(True)
        ' Writing txtFld16Edit runs txtFld16Edit_TextChanged, which copies the value into TxtFld16
        ' and SalaryObject.fld16Edit.
        txtFld16Edit.Text = ttf
    End Sub
    Private Sub TxtFld17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld17.TextChanged
        ' Runs for every change, including loads and clears, so fld17 mirrors the box.
        SalaryObject.fld17 = Val(TxtFld17.Text)
    End Sub
    Private Sub txtFld16Edit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(sender, e)
    End Sub

    Private Sub txtFld16Edit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFld16Edit.TextChanged
        ' A blank override means TxtFld16 shows the deposit computed by SalaryObject; otherwise
        ' the typed figure is used. Either way the TxtFld16 change reruns TxtFld15_TextChanged.
        If txtFld16Edit.Text.Trim = "" Then
            TxtFld16.Text = SalaryObject.getTaxDeposit(True)
        Else
            TxtFld16.Text = txtFld16Edit.Text
        End If
        ' Val of a blank box is 0, so clearing the override stores fld16Edit as 0.
        SalaryObject.fld16Edit = Val(txtFld16Edit.Text)
    End Sub


    Private Sub TxtEcess_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtEcess.Leave, TxtSHEC.Leave, TxtSurcharge.Leave, TxtFld7.Leave, TxtFld2.Leave, TxtFld16.Leave, TxtFld15.Leave, TxtFld13III.Leave, TxtFld12.Leave, TxtFld11.Leave, TxtFld10.Leave, TxtFld8.Leave, TxtFld6.Leave, TxtFld4c.Leave, TxtFld4b.Leave, TxtFld17.Leave, TxtFld1c.Leave, TxtFld1b.Leave, TxtFld1a.Leave

    End Sub


    ''' <summary>
    ''' Loads the saved salary for the deductee and the current financial year, sets the form code
    ''' to "24Q", and fills the boxes. It then binds the 80C, other-deduction and allowance tables
    ''' to their grids. The three click handlers run while fetchingdata is still set, and TxtFld17
    ''' is recomputed at the end.
    ''' </summary>
    Private Sub FillSalaryTextBox(ByVal DeducteeID As String)
        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing
        gCurrentFormCode = "24Q"
        Dim Salary As New DataAccessLayer.ClsDLSalaryDetails(DeducteeID, gCurrentFinyear, True)


        ' An id of zero or one character is treated as no saved record. In that case only the tax
        ' deposit is computed and the boxes keep their current values.
        If Salary.Salaryid.Length > 1 Then

            ' fetchingdata is set only in this branch. The TextChanged handlers that check it skip
            ' while the saved figures are copied in.
            fetchingdata = True
            TxtFld1a.Text = Convert.ToString(Salary.fld1a)
            TxtFld1b.Text = Convert.ToString(Salary.fld1b)
            TxtFld1c.Text = Convert.ToString(Salary.fld1c)
            TxtFld2.Text = Convert.ToString(Salary.fld2)
            TxtFld4b.Text = Convert.ToString(Salary.fld4b)
            TxtFld4c.Text = Convert.ToString(Salary.fld4c)
            TxtFld6.Text = Convert.ToString(Salary.fld6)
            TxtFld7.Text = Convert.ToString(Salary.fld7)
            TxtFld8.Text = Convert.ToString(Salary.fld8)
            TxtFld10.Text = Convert.ToString(Salary.fld10)
            TxtFld11.Text = Convert.ToString(Salary.fld11)
            TxtFld12.Text = Convert.ToString(Salary.fld12)
            TxtSurcharge.Text = Convert.ToString(Salary.surcharge)
            TxtEcess.Text = Convert.ToString(Salary.Ecess)
            TxtSHEC.Text = Convert.ToString(Salary.SHEC)
            TxtFld13III.Text = Convert.ToString(Salary.fld13III)
            TxtFld15.Text = Convert.ToString(Salary.fld15)
            TxtFld16.Text = Convert.ToString(Salary.fld16)
            ' The second write wins, so TxtFld16 shows the deposit that Salary computes with False
            ' rather than the stored fld16.
            TxtFld16.Text = Salary.getTaxDeposit(False)
            TxtFld17.Text = Convert.ToString(Salary.fld17)
            ' A zero override is shown blank. If the box changes to blank,
            ' txtFld16Edit_TextChanged overwrites TxtFld16 with SalaryObject.getTaxDeposit(True).
            txtFld16Edit.Text = IIf(Val(Convert.ToString(Salary.fld16Edit)) = 0, "", Convert.ToString(Salary.fld16Edit))

        Else
            CalcTaxDeposit()
        End If
        ' With column generation off, only the designer's columns appear, and each is tied to its
        ' data column through FieldName.
        DgvChapterVIA80C.AutoGenerateColumns = False
        ' The tables are kept in form fields so that ClearTextField and Lstvalue can empty their
        ' rows later.
        Dt80C = Salary.DSSalary.Tables("SalaryDeduction80C")
        DgvChapterVIA80C.DataSource = Dt80C

        DgvChapterVIA80C.Columns("ColumnOrgid80C").IsVisible = False
        DgvChapterVIA80C.Columns("ColumnSalaryid80C").IsVisible = False
        DgvChapterVIA80C.Columns("ColumnRowid80C").IsVisible = False

        DgvChapterVIA80C.Columns("ColumnOrgid80C").FieldName = "Orgid"
        DgvChapterVIA80C.Columns("ColumnSalaryid80C").FieldName = "SalaryId"
        DgvChapterVIA80C.Columns("ColumnRowid80C").FieldName = "RowID"
        DgvChapterVIA80C.Columns("ColumnGrossAmt80C").FieldName = "GrossAmt"


        DgvChapterVIA80C.Columns("ColumnDeductibleAmt80C").FieldName = "DeductibleAmt"
        DgvChapterVIA80C.Columns("ColumnQualifyingAmt80C").FieldName = "QualifyingAmt"

        DgvChapterVIA80C.Columns("ColumnSection80C").FieldName = "Section"
        DgvChapterVIA80C.Columns("ColumnDescription80C").FieldName = "Description"

        DgvChapterVIAOthers.AutoGenerateColumns = False
        DtOtherSalary = Salary.DSSalary.Tables("SalaryDeductionOthers")
        DgvChapterVIAOthers.DataSource = DtOtherSalary

        DgvChapterVIAOthers.Columns("ColumnOrgidOther").IsVisible = False
        DgvChapterVIAOthers.Columns("ColumnSalaryidOther").IsVisible = False
        DgvChapterVIAOthers.Columns("ColumnRowidOther").IsVisible = False
        DgvChapterVIAOthers.Columns("ColumnSectionOther").IsVisible = False

        DgvChapterVIAOthers.Columns("ColumnOrgidOther").FieldName = "Orgid"
        DgvChapterVIAOthers.Columns("ColumnSalaryidOther").FieldName = "SalaryId"
        DgvChapterVIAOthers.Columns("ColumnRowidOther").FieldName = "RowID"
        DgvChapterVIAOthers.Columns("ColumnGrossAmtOther").FieldName = "GrossAmt"


        DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther").FieldName = "DeductibleAmt"
        DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther").FieldName = "QualifyingAmt"

        DgvChapterVIAOthers.Columns("ColumnSectionOther").FieldName = "Section"
        DgvChapterVIAOthers.Columns("ColumnDescriptionOther").FieldName = "Description"
        DTAllow = Salary.DSSalary.Tables("EmployeeAllowances")
        DGVAllowances.DataSource = DTAllow

        ' These columns are looked up by the table's own column names, so EmployeeAllowances must
        ' hold RecordFlag, Orgid, Salaryid, Rowid, AllDesc and AllAmt.
        DGVAllowances.Columns("RecordFlag").IsVisible = False
        DGVAllowances.Columns("Orgid").IsVisible = False
        DGVAllowances.Columns("Salaryid").IsVisible = False
        DGVAllowances.Columns("Rowid").IsVisible = False

        DGVAllowances.Columns("AllDesc").HeaderText = "Description"
        DGVAllowances.Columns("AllAmt").HeaderText = "Amount"


        ' The handlers are called directly, with fetchingdata still True, so any handlers that
        ' check it stay quiet during their work.
        Call Button11_Click(Button11, New System.EventArgs)
        Call Button6_Click(Button6, New System.EventArgs)
        Call Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
        fetchingdata = False
        PnlAllowances.Visible = False

        ' A blank TxtFld15 counts as 0; for example, 5000 less 4200 gives 800. CDbl, unlike Val,
        ' raises an error for non-numeric text.
        If Len(TxtFld16.Text) > 0 Then
            TxtFld17.Text = CDbl(IIf(TxtFld15.Text = "", 0, TxtFld15.Text)) - CDbl(TxtFld16.Text)

        End If
        PnlAllowances.Size = New Size(721, 201)

    End Sub
    ''' <summary>
    ''' Resets every figure to "0", empties the three tables and unbinds the grids. These writes run
    ''' the TextChanged handlers, so SalaryObject also gets zeros. Blanking txtName runs
    ''' txtName_TextChanged, which in add-new mode calls this method once more; the nested call
    ''' leaves txtName unchanged, so it stops there.
    ''' </summary>
    Private Sub ClearTextField()
        TxtFld1a.Text = "0"
        TxtFld1b.Text = "0"
        TxtFld1c.Text = "0"
        TxtFld2.Text = "0"
        TxtFld4b.Text = "0"
        TxtFld4c.Text = "0"
        TxtFld6.Text = "0"
        TxtFld7.Text = "0"
        TxtFld8.Text = "0"
        TxtFld10.Text = "0"
        TxtFld11.Text = "0"
        TxtFld12.Text = "0"
        TxtSurcharge.Text = "0"
        TxtEcess.Text = "0"
        TxtSHEC.Text = "0"
        TxtFld13III.Text = "0"
        TxtFld15.Text = "0"
        TxtFld16.Text = "0"
        TxtFld16.Text = "0"
        TxtFld17.Text = "0"
        txtFld16Edit.Text = "0"

        ' Dt80C, DtOtherSalary and DTAllow must already have been set by FillSalaryTextBox; the
        ' count checks only skip the Clear on empty tables.
        If Dt80C.Rows.Count > 0 Then
            Dt80C.Rows.Clear()
        End If
        If DtOtherSalary.Rows.Count > 0 Then
            DtOtherSalary.Rows.Clear()
        End If
        If DTAllow.Rows.Count > 0 Then
            DTAllow.Rows.Clear()
        End If
        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing
        TxtFld9I.Text = ""
        TxtFld9II.Text = "0"
        TxtFld10.Text = "0"
        txtName.Text = ""
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Nothing happens unless a deductee name is shown. All five statements use
        ' SalaryObject.Salaryid, so it must belong to the loaded record.
        If txtName.Text.Trim <> "" Then
            Dim QryList As New ArrayList
            Dim qrysalary As String = "Delete from  EmployeesalaryDetailsRevised where salaryid='" + SalaryObject.Salaryid + "'"
            QryList.Add(qrysalary)
            qrysalary = "Delete from  EmployeeChapVIADetailsRevised where salaryid='" + SalaryObject.Salaryid + "'"
            QryList.Add(qrysalary)
            qrysalary = "Delete from  EmployeeAllowancesRevised where salaryid='" + SalaryObject.Salaryid + "'"
            QryList.Add(qrysalary)
            ' Rows in the revised tables are removed, while rows in the original tables are only
            ' marked with RecordFlag 'D'.
            qrysalary = "Update EmployeesalaryDetails set RecordFlag='D' where salaryid='" + SalaryObject.Salaryid + "'"
            QryList.Add(qrysalary)
            qrysalary = "Update EmployeeChapVIADetails set RecordFlag='D' where salaryid='" + SalaryObject.Salaryid + "'"
            QryList.Add(qrysalary)
            ' The statements go to executeTransaction as one list. Only a True result shows the
            ' message, refreshes the ShowDeductee grid and clears the form.
            If DataAccessLayer.ClsDLDataManager.executeTransaction(QryList) = True Then
                ShowMessage(("Record Delete Successfully ... "), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ShowDeductee.fillgrid()
                ClearTextField()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the deductee selected in the list. It empties the old grid tables, then loads the
    ''' deductee details before the salary figures and finally hides the list.
    ''' </summary>
    Private Sub Lstvalue()
        If lstviewDeductee.SelectedItems.Count = 0 Then Exit Sub
        If Dt80C.Rows.Count > 0 Then
            Dt80C.Rows.Clear()
        End If
        If DtOtherSalary.Rows.Count > 0 Then
            DtOtherSalary.Rows.Clear()
        End If
        If DTAllow.Rows.Count > 0 Then
            DTAllow.Rows.Clear()
        End If
        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing

        ' A selected item is checked above, as SelectedItems(0) needs one. SubItems(0) holds the
        ' hidden Deducteeid.
        empid = lstviewDeductee.Items.Item(lstviewDeductee.SelectedItems(0).Index).SubItems(0).Text


        ' GetDeducteeData runs first, so RecState, gender and birth date are in place before
        ' FillSalaryTextBox loads the figures.
        GetDeducteeData(empid)
        FillSalaryTextBox(empid)

        Orgid = My.Settings.gCurrentOrgID
        lstviewDeductee.Visible = False

        If bAddNewRevised = True Then
            ' Loads the same salary record again only in add-new mode, so that SalaryObject gets
            ' the existing Salaryid that btnDelete uses.
            Dim Salary As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, True)
            If Salary.Salaryid.Length > 1 Then
                SalaryObject.Salaryid = Salary.Salaryid.ToString


            End If
        End If

    End Sub


    ''' <summary>
    ''' Lists the current organisation's deductees whose first name starts with the typed text, or
    ''' all of them when it is blank; typing "Ra" gives FirstName LIKE 'Ra%'. The Deducteeid is the
    ''' item text in column 0. Columns 0 and 3 are given zero width, which hides the id and the PAN.
    ''' </summary>
    Private Sub AddLstViewData()
        Dim Empvalue As String = ""
        Empvalue = QReplace(txtName.Text)
        Dim str As String = ""

        Dim ncnt As Integer = 0
        strNum = ""
        If Trim(txtName.Text) = "" Then
            ' The query text is kept in the shared field strNum.
            str = "where Orgid='" + My.Settings.gCurrentOrgID + "' order by FirstName"
        Else

            str = "where Orgid='" + My.Settings.gCurrentOrgID + "' and FirstName LIKE '" + Empvalue + "%'  order by FirstName"
        End If

        strNum = "Select Deducteeid,DeducteeCode,FirstName,Pan from  DeducteeMaster " + str
        Dim OleDbDataReader1 As OleDb.OleDbDataReader
        OleDbDataReader1 = DataAccessLayer.ClsDLDataManager.getDataReader(strNum)
        If (lstviewDeductee.Items.Count > 0) Then
            lstviewDeductee.Items.Clear()
            lstviewDeductee.Refresh()

        End If
        lstviewDeductee.Columns(0).Width = 0
        lstviewDeductee.Columns(3).Width = 0
        Do While OleDbDataReader1.Read


            ncnt = lstviewDeductee.Items.Count()
            ' The reader columns are read as 0, 2, 1, 3, so list column 1 holds FirstName and
            ' column 2 holds DeducteeCode, the reverse of the SELECT order.
            lstviewDeductee.Items.Add(OleDbDataReader1.Item(0).ToString)
            lstviewDeductee.Items(ncnt).SubItems.Add(OleDbDataReader1.Item(2).ToString)
            lstviewDeductee.Items(ncnt).SubItems.Add(OleDbDataReader1.Item(1).ToString)
            lstviewDeductee.Items(ncnt).SubItems.Add(OleDbDataReader1.Item(3).ToString)

            ncnt = ncnt + 1



        Loop
        lstviewDeductee.Columns(0).Width = 0
        lstviewDeductee.Columns(2).Width = 60
        lstviewDeductee.Columns(1).Width = 380
        lstviewDeductee.Columns(3).Width = 0
        lstviewDeductee.Refresh()
        OleDbDataReader1.Close()

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Outside add-new mode, the name box is locked and no search is made.
        If bAddNewRevised = False Then
            txtName.Enabled = False
            Exit Sub
        End If
        ' The list is rebuilt from the database on every change of the name text.
        AddLstViewData()
        If Trim(txtName.Text) = "" Then
            lstviewDeductee.Visible = False
            ClearTextField()
        ElseIf lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Visible = True
            lstviewDeductee.BringToFront()

        Else
            lstviewDeductee.Visible = False
            ShowMessage(("Deductee not found ... "), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            ' Blanking the name runs this handler again with empty text, which hides the list and
            ' clears the form.
            txtName.Text = ""


        End If
    End Sub
    Private Sub lstviewDeductee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstviewDeductee.GotFocus
        If lstviewDeductee.Items.Count > 0 Then
            ' Selecting the first item on focus lets a key press load a deductee at once, since
            ' Lstvalue does nothing without a selection.
            lstviewDeductee.Items.Item(0).Selected = True
            lstviewDeductee.Select()

        End If
    End Sub
    Private Sub lstviewDeductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstviewDeductee.KeyPress

        ' Any key, not only Enter, loads the currently selected deductee.
        Call Lstvalue()
    End Sub
    Private Sub lstviewDeductee_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstviewDeductee.MouseClick
        ' A click loads the deductee under the selection that the click has just made.
        Call Lstvalue()

    End Sub

End Class
