' Manages the lender (housing loan) grid and the superannuation grid of the salary form, checks
' the 80TTA/80TTB and 80CCD(2)/80CCH deduction entries, and calculates the standard deduction
' field. Option Compare Text makes every string comparison in this file case-insensitive, so
' ResDInd = "Y" also matches "y" and CmbGender.Text = "Male" also matches "MALE". The Shown
' handler creates ObjSalaryRevised, and the superannuation panel and the deduction checks read its
' DSSalary tables afterwards. Both grids give each row a GUID in Rowid when a cell edit ends or a
' row is committed. Both grids also send their text editors' key presses to the shared
' txtBoxSalarydetails_KeyPress handler, after setting dgvedit to the grid's name.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports GenricClass

Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''---Global Variable For Employee Salary Details

    ''---Lender---
    ''' <summary>
    ''' Closing the lender panel runs the same PAN check as saving, so the panel cannot be dismissed
    ''' while any PAN is malformed.
    ''' </summary>
    Private Sub RadLabel6_Click(sender As Object, e As EventArgs) Handles RadLabel6.Click
        Try
            ' The panel is hidden first and shown again only at the first row whose PAN fails, so
            ' it stays open only when a check fails.
            PanelHousingLoan.Visible = False
            For i = 0 To DgvLender.RowCount - 1
                Dim Th As New PAN
                ' The PAN in column 5 passes if LenderPanformatcheck accepts it or if it is blank
                ' after trimming. Convert.ToString turns Nothing into "", so empty cells pass.
                Dim ironet As Boolean = Th.LenderPanformatcheck(Convert.ToString(DgvLender.Rows(i).Cells(5).Value)) Or
    Convert.ToBoolean(IIf(Trim(Convert.ToString(DgvLender.Rows(i).Cells(5).Value)) = "", True, False))
                If ironet = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same PAN loop as closing the panel. The loop stops at the first bad row, and this
    ''' handler only validates the PANs and hides the panel; it writes no data itself.
    ''' </summary>
    Private Sub btnLenderSave_Click(sender As Object, e As EventArgs) Handles btnLenderSave.Click
        Try
            PanelHousingLoan.Visible = False
            For i = 0 To DgvLender.RowCount - 1
                Dim Th As New PAN
                Dim ironet As Boolean = Th.LenderPanformatcheck(Convert.ToString(DgvLender.Rows(i).Cells(5).Value)) Or
    Convert.ToBoolean(IIf(Trim(Convert.ToString(DgvLender.Rows(i).Cells(5).Value)) = "", True, False))
                If ironet = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub DgvLender_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEditorInitialized
        ' dgvedit is set before the null-editor check, so it names this grid even when no editor
        ' is active.
        dgvedit = "DgvLender"
        If (e.ActiveEditor Is Nothing) Then Return
        If (TypeOf e.Column Is GridViewTextBoxColumn) Then
            Dim editor As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
            Dim elem As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)

            If e.ColumnIndex = DgvLender.Columns("LenderPAN").Index Then
                ' Only the LenderPAN column limits typed input, to 10 characters; other text
                ' columns keep the editor's default length.
                editor.MaxLength = 10
            End If


            ' Editors are reused from cell to cell and this event fires each time one opens.
            ' Removing the handler before adding it keeps exactly one subscription, so a key press
            ' is not handled twice. Removing a handler that was never attached has no effect.
            RemoveHandler elem.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            ' The add-new row is not part of Rows, so its value is read from TableAddNewRow rather
            ' than through e.RowIndex.
            If DgvLender.MasterView.TableAddNewRow.IsCurrent Then
                If DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                    elem.Text = DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                End If
            Else
                If DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                    elem.Text = DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                End If
            End If
            AddHandler elem.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub
    ' Names this grid for txtBoxSalarydetails_KeyPress and hooks it to the cell editor, as DgvLender's does.
    Private Sub DgvSuperannuation_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEditorInitialized
        dgvedit = "DgvSuperannuation"
        If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
            Dim editorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor).EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub
    ''' <summary>
    ''' A blank Rowid (Nothing or "") gets a new GUID when a cell edit ends. An existing Rowid is
    ''' kept, so editing a row never changes its identity.
    ''' </summary>
    Private Sub DgvLender_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEndEdit
        If DgvLender.MasterView.TableAddNewRow.IsCurrent Then
            If (Convert.ToString(DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value) = "") Then
                DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        Else
            If (Convert.ToString(DgvLender.Rows(e.RowIndex).Cells("Rowid").Value) = "") Then
                DgvLender.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        End If
    End Sub

    Private Sub DgvLender_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLender.KeyDown
        ' Blocks Ctrl+V and Shift+Insert, so cell text can only be typed and goes through the
        ' editor's key-press handler.
        If (e.Control And e.KeyCode = Windows.Forms.Keys.V) Or (e.Shift And e.KeyCode = Windows.Forms.Keys.Insert) Then
            e.Handled = True
        End If

    End Sub

    Private Sub DgvLender_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvLender.UserAddedRow
        If (DgvLender.Rows.Count >= 1) Then
            ' Sets a fresh GUID on every committed row without checking, which replaces any Rowid
            ' given during CellEndEdit on the new row.
            DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString()
        End If
    End Sub

    Private Sub DgvLender_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvLender.UserAddingRow
        Dim newrow As GridViewNewRowInfo = DgvLender.MasterView.TableAddNewRow
        ' The commit is cancelled only when both LenderName and LenderPAN are Nothing; a row with
        ' only other columns filled is dropped.
        If newrow.Cells("LenderName").Value Is Nothing And newrow.Cells("LenderPAN").Value Is Nothing Then
            e.Cancel = True
        End If
        newrow = Nothing
    End Sub

    Private Sub DgvLender_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvLender.CellFormatting
        If (e.CellElement.Value IsNot Nothing) Then
            ' Upper-cases the displayed text of every non-null cell. Null cells are left blank.
            e.CellElement.Value = e.CellElement.Value.ToString().ToUpper()
        End If
    End Sub

    Private Sub DgvLender_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        ' Editing at row index -1 is refused once the grid holds more than three rows. With three
        ' rows a fourth can still be started; with four, such edits are cancelled.
        If (DgvLender.Rows.Count > 3 And e.RowIndex = -1) Then e.Cancel = True
    End Sub

    Private Sub chkSuperAnnuationCheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkSuperAnnuationCheck.ToggleStateChanged
        ' The superannuation button is visible exactly while the checkbox is checked.
        If (chkSuperAnnuationCheck.Checked = True) Then
            btnSuperAnnuation.Visible = True
        Else
            btnSuperAnnuation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the other two panels, places this one just below the button at a fixed size of
    ''' 820×200, and binds the grid to EmployeeSuperAnnuationAdditional. ObjSalaryRevised must
    ''' already exist, so this depends on the Shown handler having run first.
    ''' </summary>
    Private Sub btnSuperAnnuation_Click(sender As Object, e As EventArgs) Handles btnSuperAnnuation.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelSuperAnnuation.Visible = True
            PanelSuperAnnuation.Top = btnSuperAnnuation.Top + btnSuperAnnuation.Height
            PanelSuperAnnuation.Size = New Size(820, 200)
            PanelSuperAnnuation.Left = 0
            ' With AutoGenerateColumns off, only the grid's predefined columns appear. Each column
            ' lookup by name below throws if that column is absent, and the Catch shows a general
            ' load error.
            DgvSuperannuation.AutoGenerateColumns = False
            DgvSuperannuation.DataSource = ObjSalaryRevised.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
            DgvSuperannuation.Columns("Orgid").IsVisible = False
            DgvSuperannuation.Columns("Salaryid").IsVisible = False
            DgvSuperannuation.Columns("Rowid").IsVisible = False
            DgvSuperannuation.Columns("FinYear").IsVisible = False
            DgvSuperannuation.Columns("WhetherContributionsPaid").IsVisible = False

            ' Binds the hidden columns to their table fields. Salaryid and Rowid map to SalaryId
            ' and RowID, which differ in case from the grid column names.
            DgvSuperannuation.Columns("Orgid").FieldName = "Orgid"
            DgvSuperannuation.Columns("Salaryid").FieldName = "SalaryId"
            DgvSuperannuation.Columns("Rowid").FieldName = "RowID"
            DgvSuperannuation.Columns("WhetherContributionsPaid").FieldName = "WhetherContributionsPaid"

            DgvSuperannuation.Columns("NameSuperannuationFund").HeaderText = "Name of superannuation fund"
            DgvSuperannuation.Columns("NameSuperannuationFund").Width = 250
            DgvSuperannuation.Columns("Datefrom").HeaderText = "Date from which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns("Datefrom").Width = 200
            ' Both date columns display day/month/year, for example {0:dd/MM/yyyy} shows 5 March
            ' 2019 as 05/03/2019.
            DgvSuperannuation.Columns("Datefrom").FormatString = "{0:dd/MM/yyyy}"
            DgvSuperannuation.Columns("Datefrom").WrapText = True
            DgvSuperannuation.Columns("DateTo").HeaderText = "Date to which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns("DateTo").Width = 200
            DgvSuperannuation.Columns("DateTo").FormatString = "{0:dd/MM/yyyy}"
            DgvSuperannuation.Columns("DateTo").WrapText = True
            DgvSuperannuation.Columns("AmtPrincipalSuper").HeaderText = "Amount of contribution repaid on account of principal and interest from superannuation fund"
            DgvSuperannuation.Columns("AmtPrincipalSuper").Width = 250
            DgvSuperannuation.Columns("AmtPrincipalSuper").WrapText = True
            DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").HeaderText = "Average rate of deduction of tax"
            DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").Width = 100
            DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").WrapText = True
            DgvSuperannuation.Columns("AmtDeductionSuper").HeaderText = "Amount of tax deducted on repayment of superannuation fund"
            DgvSuperannuation.Columns("AmtDeductionSuper").Width = 200
            DgvSuperannuation.Columns("AmtDeductionSuper").WrapText = True
            DgvSuperannuation.Columns("GrossTotIncome").HeaderText = "Gross total income including contribution repaid on account of principal and interest from superannuation fund"
            DgvSuperannuation.Columns("GrossTotIncome").Width = 300
            DgvSuperannuation.Columns("GrossTotIncome").WrapText = True
            ' Brings the panel in front of the overlapping panels and focuses the grid, so typing
            ' goes straight into it.
            PanelSuperAnnuation.BringToFront()
            DgvSuperannuation.[Select]()
            DgvSuperannuation.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load superannuation fund Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub RadLabel2_Click(sender As Object, e As EventArgs) Handles RadLabel2.Click
        Try
            ' Closing and saving both only hide the panel; neither handler writes data, and the
            ' grid edits stay in the bound table.
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub btnSuperannuationSave_Click(sender As Object, e As EventArgs) Handles btnSuperannuationSave.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub DgvSuperannuation_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        ' Here any existing row makes edits at index -1 refused, unlike the lender grid's limit of
        ' more than three rows.
        If (DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1) Then e.Cancel = True
    End Sub

    Private Sub DgvSuperannuation_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit
        ' Gives superannuation rows a GUID in the same way as the lender grid's CellEndEdit.
        If DgvSuperannuation.MasterView.TableAddNewRow.IsCurrent Then
            If (Convert.ToString(DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value) = "") Then
                DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        Else
            If (Convert.ToString(DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value) = "") Then
                DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        End If
    End Sub

    Private Sub DgvSuperannuation_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow
        If (DgvSuperannuation.Rows.Count >= 1) Then
            ' As with the lender grid, this overwrites whatever Rowid the new row received during
            ' editing.
            DgvSuperannuation.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString()
        End If
    End Sub

    Private Sub DgvSuperannuation_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim newrow As GridViewNewRowInfo = DgvSuperannuation.MasterView.TableAddNewRow
        newrow = Nothing
    End Sub
    ''' <summary>
    ''' sCheck 0 (the default) runs the 80TTA/80TTB branch only when gCurrentFinyear is after 2017.
    ''' sCheck 1 runs only the 80CCD(2)/80CCH messages. Any other value does neither.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional ByVal sCheck As Integer = 0)
        Dim MenuType As String = String.Empty, ResDInd As String = String.Empty
        If ((gCurrentFinyear > 2017) And sCheck = 0) Then
            Dim Dtc As New DataTable
            ' Apostrophes in the org and deductee IDs are doubled so they stay inside the SQL
            ' string literals. Of the two columns, only IsDeducteeResident (index 1) is used.
            Dtc = ClsDLDataManager.ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            If Dtc.Rows.Count > 0 Then
                ' A DBNull value converts to an empty string, so the empty-string test leaves
                ' ResDInd as "" in that case.
                If ((Not IsDBNull(Dtc.Rows(0)(1).ToString())) And Dtc.Rows(0)(1).ToString() <> "") Then ResDInd = Dtc.Rows(0)(1).ToString()
                ' MenuType is "2" only for a resident ("Y") and stays empty otherwise; it is
                ' passed to GetEmpCategory.
                If (ResDInd = "Y") Then MenuType = "2"
            End If
            Dim SInfo As String = String.Empty
            ' The gender argument is 0 when CmbGender is "Male" or blank, and 1 for any other
            ' text.
            Dim SelActType As String = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, MenuType, IIf((CmbGender.Text = "Male" Or CmbGender.Text = ""), 0, 1))
            Dim CountErr As Integer
            Select Case SelActType
                ' G and W always get the list containing 80TTA. VS and S get 80TTA when resident
                ' and 80TTB otherwise. Any other code leaves column 3's list unchanged and SInfo
                ' empty. The lists differ only in their twelfth entry.
                Case "G", "W"

                    SInfo = "80TTA"

                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}

                Case "VS", "S"
                    If (ResDInd = "Y") Then
                        SInfo = "80TTA"
                        CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                    Else
                        SInfo = "80TTB"
                        CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                    End If

            End Select
            CountErr = 0
            ' No warnings while fetchingdata is True, so loading saved data raises no messages.
            If (fetchingdata = False) Then
                'Check if Interest from Savings Bank Account (80TTA) / 80TTB is Greater than Zero 
                If ((SelActType = "G" Or SelActType = "W") And SInfo = "80TTA") Then
                    '---Check in Savings Interest from Bank Deposit
                    If (ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0) Then
                        CountErr = CountErr + 1
                    End If
                ElseIf ((SelActType = "VS" Or SelActType = "S") And (ResDInd = "Y")) Then
                    If (ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0) Then
                        CountErr = CountErr + 1
                    End If
                ElseIf ((SelActType = "VS" Or SelActType = "S") And (ResDInd = "N" Or ResDInd = "")) Then
                    '---Check in Savings Interest from Bank Deposit
                    If (ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTA' AND GrossAmt>0").Length > 0) Then
                        CountErr = CountErr + 1
                    End If
                End If
                ' Each branch adds at most 1, so one message at most. Example: category "S",
                ' ResDInd "", and an 80TTA row with GrossAmt 5000 give CountErr = 1, and the
                ' message is shown.
                If (CountErr > 0) Then ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If
        ' This runs independently of the block above. With sCheck 0 it never runs.
        If (sCheck = 1 And fetchingdata = False) Then
            Dim sDesc As String = "Any other including 80CCD(2) [Employer's cont. to NPS]"
            ' The apostrophe in "Employer's" is doubled so the DataTable Select filter reads it as
            ' part of the literal; the filter for 2023 onward writes the doubled form inline.
            sDesc = sDesc.Replace("'", "''")
            ' For years 2018 to 2022 only the 80CCD(2) row is tested.
            If (gCurrentFinyear > 2017) And (gCurrentFinyear < 2023) Then
                If (ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & sDesc & "' AND GrossAmt>0").Length > 0) Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2) " & vbCrLf & "[Employer's cont. to NPS] is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
            sDesc = "Deduction under section 80CCH (Agnipath Scheme)"
            ' From 2023 the 80CCH and 80CCD(2) rows are tested together, as the message names both.
            If (gCurrentFinyear >= 2023) Then
                If (ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("(Description='" & sDesc & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0").Length > 0) Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " & vbCrLf & "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If
    End Sub

    'Standard Deduction Changes on 11 Aug 2018
    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged
        ' The field's read-only state and colour are set before the value is recalculated.
        SetBackColorField()
        CheckStandardDeductionCal()
    End Sub
    Private Sub SetBackColorField()
        If (ChkStandarddeduction.Checked = True) Then
            TxtFld337A.ReadOnly = True
            Dim bgcolor As New Color()
            ' The blue-grey tint marks the field as calculated and read-only while standard
            ' deduction is checked.
            bgcolor = Drawing.Color.FromArgb(Convert.ToInt32(221), Convert.ToInt32(229), Convert.ToInt32(235))
            TxtFld337A.BackColor = bgcolor
        Else
            TxtFld337A.BackColor = Color.White
            TxtFld337A.ReadOnly = False
        End If
    End Sub
    ''' <summary>
    ''' Fld337A = (1a + 1b + 1c) − 2 + txtTaxSal. Val reads the leading number of each text, and
    ''' non-numeric text counts as 0. When checked, the result is capped at 50000 from 2019 and at
    ''' 40000 in 2018; a negative result is written unchanged. Example for 2019: 1a = 300000, 2 =
    ''' 20000, others 0 gives 280000, which is written as "50000"; a total of 30000 is written as
    ''' "30000".
    ''' </summary>
    Private Sub CheckStandardDeductionCal()

        Dim Fld292StandardDeduction As Double = 0
        Dim Fld305IncomelessExemption As Double = 0
        Dim Fld336 As Double = 0
        Dim Fld337A As Double = 0
        Fld292StandardDeduction = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text)
        Fld305IncomelessExemption = Val(TxtFld2.Text)
        Fld336 = Val(txtTaxSal.Text)
        Fld337A = Fld292StandardDeduction - Fld305IncomelessExemption + Fld336
        Select Case gCurrentFinyear
            Case Is >= 2019
                If (ChkStandarddeduction.Checked = True) Then
                    If (Fld337A > 50000) Then
                        TxtFld337A.Text = "50000"
                    Else
                        TxtFld337A.Text = Convert.ToString(Fld337A)
                    End If
                Else
                    ' When unchecked, a typed value is kept but clamped to the cap. For example,
                    ' 60000 becomes 50000 and 45000 stays 45000.
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                End If
            Case 2018
                If (ChkStandarddeduction.Checked = True) Then
                    If (Fld337A > 40000) Then
                        TxtFld337A.Text = "40000"
                    Else
                        TxtFld337A.Text = Convert.ToString(Fld337A)
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 40000, 40000, TxtFld337A.Text)
                End If
            Case Else
                ' Before 2018 the field is always "0", whether or not the box is checked.
                TxtFld337A.Text = "0"
        End Select


    End Sub

    Private Sub FrmSalaryDetails2013Revised_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Reads the deductee and organisation IDs from settings, then builds ObjSalaryRevised with
        ' finy. The superannuation panel and the deduction checks rely on this object existing.
        empid = My.Settings.G_DeducteeID
        Orgid = My.Settings.gCurrentOrgID

        ObjSalaryRevised = New ClsDLSalaryDetails(empid, finy, True)
    End Sub
End Class
