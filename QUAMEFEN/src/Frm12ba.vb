' Edits one employee's perquisite breakdown for the current financial year in a fixed 22-row grid
' and saves it to three tables. When the form is shown, the grid is rebuilt from ArrPerquisite.
' The deductee in My.Settings.G_DeducteeID is then looked up, and FillEdit copies stored amounts,
' the tax-paid details and a salary-derived figure into the form. Each cell edit rounds the
' amounts, recomputes the row's chargeable cell and calls AddTotal to refresh the total row.
' Saving queues deletes of the employee's rows for the year, then inserts rebuilt from the grid,
' and hands the whole list to executeTransaction. Rows are addressed by fixed index throughout:
' index 20 is the total row (order 180) and index 21 is the section 17(3) row (order 190).
Option Compare Text

Imports DataAccessLayer

Public Class Frm12ba
    ''' <summary>
    ''' When True, a successful save skips the confirmation message but still clears the form,
    ''' refreshes the list form and closes.
    ''' </summary>
    Dim sClose As Boolean = False
    Dim strNum As String = String.Empty
    Dim sDDID As String = String.Empty
    ''' <summary>
    ''' Each entry holds serial number, nature of perquisite and an order number. The order number
    ''' is what FillEdit matches stored records on and what Save writes back, so renumbering an
    ''' entry means stored rows with the old number are no longer matched on load. Entry 21 (order
    ''' 180) is the total row filled by AddTotal. Entry 22 (order 190) is the section 17(3) row,
    ''' stored in its own table.
    ''' </summary>
    Dim ArrPerquisite(,) As String = New String(,) {{"1", "Accommodation", "10"}, {"2", "Cars/Other automotive", "20"}, {"3", "Sweeper, gardener, watchman or personal attendant", "30"}, {"4", "Gas, electricity, water", "40"}, _
                                                   {"5", "Interest free or concessional loans", "50"}, {"6", "Holiday expenses", "60"}, {"7", "Free or concessional travel", "70"}, {"8", "Free meals", "80"}, {"9", "Free education", "90"}, {"10", "Gifts, vouchers, etc.", "100"}, _
                                                   {"11", "Credit card expenses", "110"}, {"12", "Club expenses", "120"}, {"13", "Use of movable assets by employees", "130"}, {"14", "Transfer of assets to employees", "140"}, _
                                                   {"15", "Value of any other benefit/amenity/service/privilege", "150"}, {"16", "Stock options allotted or transferred by employer being an eligible start-up referred to in section 80-IAC.", "160"}, _
                                                   {"17", "Stock options (non-qualified options) other than ESOP in col 16 above.", "161"}, _
                                                   {"18", "Contribution by employer to fund and scheme taxable under section 17(2)(vii).", "162"}, _
                                                   {"19", "Annual accretion by way of interest, dividend etc. to the balance at the credit of fund and scheme referred to in section 17(2)(vii) and taxable under section 17(2)(viia).", "163"}, _
                                                   {"20", "Other benefits or amenities", "170"}, {"21", "Total value of perquisites", "180"}, {"22", "Total value of profits in lieu of salary as per section 17(3)", "190"}}

    Dim link As New LinkLabel()
    Dim link19 As New LinkLabel()

    ''' <summary>
    ''' Loads the theme package from the application's startup folder and applies it before the form
    ''' is used. It then ORs WS_EX_COMPOSITED into the window's extended style, so the window and
    ''' its child controls paint double-buffered, which reduces flicker when the grid redraws.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
        DataAccessLayer.ModCommon.ChangeTheme("ValrelixETDS")
        Dim exstyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exstyle = exstyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exstyle)
    End Sub

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal; for example ab'c
    ''' becomes ab''c. Every query in this form builds its organisation and employee ids through it.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged

    End Sub

    ''' <summary>
    ''' Resets the header fields and rebuilds the grid. Clearing the rows first matters because
    ''' AddPerquisiteHead appends rows with RowCount += 1 but writes by index 0 to 21. Without
    ''' clearing, a second call would add 22 extra blank rows and leave the old amounts in the first
    ''' 22.
    ''' </summary>
    Private Sub ClearControlvalue()
        txtName.Text = ""
        sDDID = ""
        lbPan.Text = ""
        txtDate.Text = ""
        txtTaxpaid.Text = ""
        ChkEmpCompany.Checked = False

        If DgvPerquisites.Rows.Count > 0 Then
            DgvPerquisites.Rows.Clear()
        End If

        AddPerquisiteHead()

    End Sub

    ''' <summary>
    ''' Adds one grid row per ArrPerquisite entry: 66 array elements divided by 3 columns gives 22
    ''' rows, indexes 0 to 21. Only cell 0 (serial), cell 1 (name) and cell 5 (order number) are
    ''' filled. The amount cells stay blank until FillEdit or the user supplies them.
    ''' </summary>
    Private Sub AddPerquisiteHead()
        Dim lCount As Integer = 0
        For lCount = 0 To ((ArrPerquisite.Length / 3) - 1)
            DgvPerquisites.RowCount += 1
            DgvPerquisites.Rows(lCount).Cells(0).Value = ArrPerquisite(lCount, 0).ToString()
            DgvPerquisites.Rows(lCount).Cells(1).Value = ArrPerquisite(lCount, 1).ToString()
            DgvPerquisites.Rows(lCount).Cells(5).Value = ArrPerquisite(lCount, 2).ToString()
            ' Index 21 is the order-190 row. Its name cell is styled maroon on silver as a link,
            ' because double-clicking it can open the other-benefits dialog (see
            ' DgvPerquisites_CellDoubleClick).
            If lCount = 21 Then
                link19.LinkColor = Color.Maroon
                link19.LinkBehavior = LinkBehavior.AlwaysUnderline
                link19.Text = ArrPerquisite(lCount, 1).ToString()
                DgvPerquisites.Rows(lCount).Cells(1).Value = link19.Text
                DgvPerquisites.Rows(lCount).Cells(1).Style.BackColor = Color.Silver
                DgvPerquisites.Rows(lCount).Cells(1).Style.DrawFill = True
                DgvPerquisites.Rows(lCount).Cells(1).Style.ForeColor = Color.Maroon
                DgvPerquisites.Rows(lCount).Cells(1).Style.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold)
                ' Before 2014 the three amount cells of this row are locked; FillEdit fills them
                ' from the salary table instead.
                If gCurrentFinyear < 2014 Then
                    DgvPerquisites.Rows(lCount).Cells(2).ReadOnly = True
                    DgvPerquisites.Rows(lCount).Cells(3).ReadOnly = True
                    DgvPerquisites.Rows(lCount).Cells(4).ReadOnly = True
                End If
            End If
        Next
        ' Called after the rows exist, because AddTotal writes straight into row 20.
        AddTotal()
    End Sub
    ''' <summary>
    ''' Recomputes the total row (index 20) as the column sums of cells 2, 3 and 4. The loop bound
    ''' 66/3-2 = 20 covers rows 0 to 20, so row 21 (order 190) is never counted. Val turns blank or
    ''' non-numeric cells into 0. Example: 1000 in row 0 and 500 in row 4 give 1500 in cell 2 of row
    ''' 20.
    ''' </summary>
    Private Sub AddTotal()
        Dim lValuePerquisite As Double = 0.0
        Dim lAmountLessRecovery As Double = 0.0
        Dim lAmountPayableByEmployee As Double = 0.0
        ' The loop below includes row 20 itself, so it is zeroed first to keep the old total from
        ' being added back into the new one.
        DgvPerquisites.Rows(20).Cells(2).Value = lValuePerquisite
        DgvPerquisites.Rows(20).Cells(3).Value = lAmountLessRecovery
        DgvPerquisites.Rows(20).Cells(4).Value = lAmountPayableByEmployee
        For lCount As Integer = 0 To ((ArrPerquisite.Length / 3) - 2)
            lValuePerquisite += Val(DgvPerquisites.Rows(lCount).Cells(2).Value)
            lAmountLessRecovery += Val(DgvPerquisites.Rows(lCount).Cells(3).Value)
            lAmountPayableByEmployee += Val(DgvPerquisites.Rows(lCount).Cells(4).Value)
        Next
        DgvPerquisites.Rows(20).Cells(2).Value = lValuePerquisite
        DgvPerquisites.Rows(20).Cells(3).Value = lAmountLessRecovery
        DgvPerquisites.Rows(20).Cells(4).Value = lAmountPayableByEmployee
    End Sub

    ''' <summary>
    ''' Looks up the deductee by organisation and id. On a hit it stores the id in sDDID, which Save
    ''' uses as Empid for every insert and delete, shows the name and PAN, and locks the name box.
    ''' On no hit it clears sDDID and the labels and unlocks the name box. A query failure goes to
    ''' getErrorMsg and leaves the fields as they were.
    ''' </summary>
    Public Sub GetDeducteevalue(ByVal DeducteeId As String)
        Try
            Dim dtDeductee As New DataTable
            Dim sSql As String = "Select Deducteeid,FirstName,Pan from DeducteeMaster where Orgid='" & SqlText(My.Settings.gCurrentOrgID) & "' and Deducteeid='" & SqlText(DeducteeId.ToString()) & "' "
            dtDeductee = ClsDLDataManager.getTable(sSql, True, False)
            If dtDeductee.Rows.Count > 0 Then
                sDDID = dtDeductee.Rows(0).Item(0).ToString()
                txtName.Text = dtDeductee.Rows(0).Item(1).ToString()
                lbPan.Text = "PAN No. : " & dtDeductee.Rows(0).Item(2).ToString()
                txtName.Enabled = False
            Else
                txtName.Text = ""
                sDDID = ""
                lbPan.Text = ""
                txtName.Enabled = True
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Normalises txtDate to dd/MM/yyyy by parsing it with CDate under the current culture. An
    ''' empty box is left alone, and text CDate cannot parse is wiped without a message. Save calls
    ''' it before reading the date.
    ''' </summary>
    Public Sub CheckDateformat()
        Try
            If txtDate.Text = "" Then
            Else
                txtDate.Text = Format(CDate(txtDate.Text), "dd/MM/yyyy")
            End If

        Catch ex As Exception
            txtDate.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Loads stored data for My.Settings.G_DeducteeID and gCurrentFinyear in three steps. First the
    ''' tax-paid header comes from Employee12BAOthers. Next the grid amounts come from
    ''' Employee12BADetails plus the order-190 row from Employee12BAOthersBenefit. Finally row 21
    ''' may be filled from EmployeesalaryDetails. It needs the grid already built by
    ''' ClearControlvalue, since it addresses rows by order number and by fixed index 21.
    ''' </summary>
    Private Sub FillEdit()
        Dim strsql As String = String.Empty
        strsql = "Select isnull(TaxPaidEmployer,0) as [TaxPaidEmployer] , "
        strsql = strsql & " isnull(EmployerCompany,0) as [EmployerCompany] , "
        strsql = strsql & " isnull(DateofPayGov,'') as [DateofPayGov] from Employee12BAOthers "
        strsql = strsql & " where orgid='" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "' and empid='" & SqlText(My.Settings.G_DeducteeID) & "' and finyear=" & gCurrentFinyear & " "
        Dim dt As New DataTable
        dt = ClsDLDataManager.getTable(strsql, True, False)
        If dt.Rows.Count > 0 Then
            ' Any stored EmployerCompany value other than "0" ticks the box; Save writes 1 or 0.
            ChkEmpCompany.Checked = IIf(dt.Rows(0).Item("EmployerCompany").ToString() = "0", False, True)
            txtTaxpaid.Text = CStr(Val(dt.Rows(0).Item("TaxPaidEmployer")))
            ' 01/01/1900 is what Save stores when the date box is empty, so it is shown as blank.
            txtDate.Text = IIf(dt.Rows(0).Item("DateofPayGov").ToString() = "01/01/1900", "", dt.Rows(0).Item("DateofPayGov").ToString())
            If txtDate.Text <> "" Then txtDate.Text = Format(CDate(txtDate.Text), "dd/MM/yyyy")
        End If
        dt.Dispose()


        dt = New DataTable
        strsql = String.Empty

        ' Order 190 is excluded here so that it comes only from the benefit table in the second
        ' half of the union. That half reshapes the benefit row into the same columns with SNo 22.
        ' It turns an empty name or the stored marker AAProfitsinlieusection17 into the display
        ' text.
        strsql = "Select SNo,PerquisitesName, ValueofPerq , AmtRecovered,AmtChargeable,SnOrder from Employee12BADetails "
        strsql = strsql & " where orgid='" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "' and empid='" & SqlText(My.Settings.G_DeducteeID) & "' and finyear=" & gCurrentFinyear & " and snorder<>190 "
        strsql = strsql & " Union "
        strsql = strsql & " Select 22 as SNo, iif((isnull(PerquisitesName,'')='' or PerquisitesName='AAProfitsinlieusection17'),'Total value of profits in lieu of salary as per section 17(3)',PerquisitesName) as PerquisitesName ,"
        strsql = strsql & " isnull(ValueofPerq,0) as ValueofPerq , "
        strsql = strsql & " isnull(AmtRecovered,0) as AmtRecovered ,"
        strsql = strsql & " isnull(AmtChargeable,0) as AmtChargeable ,"
        strsql = strsql & " 190 as SnOrder from Employee12BAOthersBenefit "
        strsql = strsql & " where orgid='" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "' and empid='" & SqlText(My.Settings.G_DeducteeID) & "' and finyear=" & gCurrentFinyear & " "
        dt = ClsDLDataManager.getTable(strsql, True, False)

        If dt.Rows.Count > 0 Then
            Dim bLoadSalary As Boolean = False

            ' Walks the grid rows in order and copies the amounts from the record with the same
            ' SnOrder. The first row whose order is 190, or that has no stored record, stops the
            ' copy and sends control to the salary step; rows after it keep blank amounts. Only
            ' when every grid row matches a non-190 record does the method return without reading
            ' salary data. With no stored rows at all it goes straight to the salary step.
            For lcount As Integer = 0 To DgvPerquisites.RowCount - 1
                ' Val turns the order cell, held as a string after AddPerquisiteHead, into a
                ' number, so the filter reads for example SnOrder=10.
                Dim drs() As DataRow = dt.Select("SnOrder=" & Val(DgvPerquisites.Rows(lcount).Cells("ColOrderNo").Value) & "")
                If drs.Length > 0 Then
                    If Val(drs(0).Item("SnOrder")) <> 190 Then
                        DgvPerquisites.Rows(lcount).Cells("ColValueofperquisite").Value = Val(drs(0).Item("ValueofPerq"))
                        DgvPerquisites.Rows(lcount).Cells("ColAmountRecovered").Value = Val(drs(0).Item("AmtRecovered"))
                        DgvPerquisites.Rows(lcount).Cells("ColAmountofperquisite").Value = Val(drs(0).Item("AmtChargeable"))
                        DgvPerquisites.Rows(lcount).Cells("ColOrderNo").Value = Val(drs(0).Item("SnOrder"))
                    Else
                        bLoadSalary = True
                        Exit For
                    End If

                    drs = Nothing
                Else
                    bLoadSalary = True
                    Exit For
                End If
            Next

            If Not bLoadSalary Then
                Exit Sub
            End If
        End If

        ' Before 2014, row 21 is filled from salary only if its order cell still reads 190. Any
        ' positive fld2 goes into recovered, with value and chargeable set to 0. Otherwise a
        ' positive fld1c becomes both value and chargeable. If neither is positive the row is left
        ' as loaded. Example: fld1c 0 and fld2 8000 give 0, 8000, 0.
        If gCurrentFinyear < 2014 Then
            If Val(DgvPerquisites.Rows(21).Cells("ColOrderNo").Value) = 190 Then
                strsql = ""
                strsql = "Select fld1c, fld2  from EmployeesalaryDetails "
                strsql = strsql & " where orgid='" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "' "
                strsql = strsql & " and empid='" & SqlText(My.Settings.G_DeducteeID) & "' "
                strsql = strsql & " and finyear=" & gCurrentFinyear & " "
                Dim dt1 As New DataTable
                dt1 = ClsDLDataManager.getTable(strsql, True, False)
                Dim iValueOfPerquisite As Double = 0
                Dim iAmountLessRecovery As Double = 0
                If dt1.Rows.Count > 0 Then
                    iAmountLessRecovery = Val(dt1.Rows(0).Item(0).ToString())
                    iValueOfPerquisite = Val(dt1.Rows(0).Item(1).ToString())
                    ' iAllowance is checked by DgvPerquisites_CellDoubleClick before it opens the
                    ' other-benefits dialog. When no salary row exists it keeps its previous
                    ' value.
                    iAllowance = iValueOfPerquisite
                End If


                If iValueOfPerquisite > 0 And iAmountLessRecovery > 0 Then
                    DgvPerquisites.Rows(21).Cells("ColValueofperquisite").Value = 0
                    DgvPerquisites.Rows(21).Cells("ColAmountRecovered").Value = iValueOfPerquisite
                    DgvPerquisites.Rows(21).Cells("ColAmountofperquisite").Value = 0
                ElseIf iValueOfPerquisite > 0 And iAmountLessRecovery <= 0 Then
                    DgvPerquisites.Rows(21).Cells("ColValueofperquisite").Value = 0
                    DgvPerquisites.Rows(21).Cells("ColAmountRecovered").Value = iValueOfPerquisite
                    DgvPerquisites.Rows(21).Cells("ColAmountofperquisite").Value = 0
                ElseIf iAmountLessRecovery > 0 And iValueOfPerquisite <= 0 Then
                    DgvPerquisites.Rows(21).Cells("ColValueofperquisite").Value = iAmountLessRecovery
                    DgvPerquisites.Rows(21).Cells("ColAmountRecovered").Value = 0
                    DgvPerquisites.Rows(21).Cells("ColAmountofperquisite").Value = iAmountLessRecovery
                End If
            End If
        Else
            ' From 2014 on, the query returns 0 for fld2, so iAllowance equals fld1c and the
            ' branches below are decided by fld1c. Example: fld1c 12000 reaches the last branch,
            ' and row 21 shows 12000 value, 0 recovered and 12000 chargeable. An fld1c of 0 or
            ' less leaves the row as loaded.
            strsql = ""
            strsql = "Select fld1c, 0 as fld2  from EmployeesalaryDetails "
            strsql = strsql & " where orgid='" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "' "
            strsql = strsql & " and empid='" & SqlText(My.Settings.G_DeducteeID) & "' "
            strsql = strsql & " and finyear=" & gCurrentFinyear & " "
            Dim dt1 As New DataTable
            dt1 = ClsDLDataManager.getTable(strsql, True, False)
            Dim iValueOfPerquisite As Double = 0
            Dim iAmountLessRecovery As Double = 0
            If dt1.Rows.Count > 0 Then
                iAmountLessRecovery = Val(dt1.Rows(0).Item(0).ToString())
                iValueOfPerquisite = Val(dt1.Rows(0).Item(1).ToString())
                iAllowance = iAmountLessRecovery - iValueOfPerquisite
            End If
            If iValueOfPerquisite > 0 And iAmountLessRecovery > 0 Then
                If Val(iAmountLessRecovery) > 0 Then
                    DgvPerquisites.Rows(21).Cells("ColValueofperquisite").Value = iAmountLessRecovery
                    DgvPerquisites.Rows(21).Cells("ColAmountRecovered").Value = iValueOfPerquisite
                    DgvPerquisites.Rows(21).Cells("ColAmountofperquisite").Value = iAllowance
                Else
                    DgvPerquisites.Rows(21).Cells("ColValueofperquisite").Value = 0
                    DgvPerquisites.Rows(21).Cells("ColAmountRecovered").Value = iValueOfPerquisite
                    DgvPerquisites.Rows(21).Cells("ColAmountofperquisite").Value = 0
                End If

            ElseIf iValueOfPerquisite > 0 And iAmountLessRecovery <= 0 Then
                If Val(iAmountLessRecovery) > 0 Then
                    DgvPerquisites.Rows(21).Cells("ColValueofperquisite").Value = iAmountLessRecovery
                    DgvPerquisites.Rows(21).Cells("ColAmountRecovered").Value = iValueOfPerquisite
                    DgvPerquisites.Rows(21).Cells("ColAmountofperquisite").Value = iAllowance
                Else
                    DgvPerquisites.Rows(21).Cells("ColValueofperquisite").Value = 0
                    DgvPerquisites.Rows(21).Cells("ColAmountRecovered").Value = iValueOfPerquisite
                    DgvPerquisites.Rows(21).Cells("ColAmountofperquisite").Value = 0
                End If

            ElseIf iAmountLessRecovery > 0 And iValueOfPerquisite <= 0 Then
                DgvPerquisites.Rows(21).Cells("ColValueofperquisite").Value = iAmountLessRecovery
                DgvPerquisites.Rows(21).Cells("ColAmountRecovered").Value = 0
                DgvPerquisites.Rows(21).Cells("ColAmountofperquisite").Value = iAmountLessRecovery

            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on every show and rebuilds the grid before loading, since FillEdit and AddTotal address
    ''' rows by fixed position. GetDeducteevalue sets sDDID, which Save uses, while FillEdit reads
    ''' G_DeducteeID directly. With an empty G_DeducteeID the form opens blank with sDDID cleared.
    ''' </summary>
    Private Sub Frm12ba_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ClearControlvalue()
        If (My.Settings.G_DeducteeID.ToString() <> "") Then
            GetDeducteevalue(My.Settings.G_DeducteeID)
            FillEdit()
        End If
    End Sub

    ''' <summary>
    ''' Normalises the current row after an amount editor loses focus. For the value or recovered
    ''' column, an empty cell becomes 0 and a DBNull cell stops processing. Cells 2 and 3 are then
    ''' rounded, to whole numbers when roundoffsalflag is set and to two places otherwise, and cell
    ''' 4 is recomputed before the totals refresh. Any failure, such as CDbl on non-numeric text, is
    ''' shown as a message.
    ''' </summary>
    Private Sub txtBox12BAdetails_Leave(sender As Object, e As EventArgs)
        Try

            Dim txttable As Telerik.WinControls.UI.RadTextBox = sender
            Dim intColIndex As String = DgvPerquisites.Columns(DgvPerquisites.CurrentCell.ColumnIndex).Name
            If intColIndex = "ColAmountRecovered" OrElse intColIndex = "ColValueofperquisite" Then
                If DgvPerquisites.CurrentCell.ColumnIndex = 2 Then
                    If IsDBNull(DgvPerquisites.CurrentRow.Cells(2).Value) Then
                        Exit Sub
                    Else
                        If DgvPerquisites.CurrentRow.Cells(2).Value = "" Then
                            DgvPerquisites.CurrentRow.Cells(2).Value = 0
                        End If
                    End If
                End If

                If DgvPerquisites.CurrentCell.ColumnIndex = 3 Then
                    If IsDBNull(DgvPerquisites.CurrentRow.Cells(3).Value) Then
                        Exit Sub
                    Else
                        If DgvPerquisites.CurrentRow.Cells(3).Value = "" Then
                            DgvPerquisites.CurrentRow.Cells(3).Value = 0
                        End If
                    End If
                End If
            Else
            End If
            If roundoffsalflag = True Then
                DgvPerquisites.CurrentRow.Cells(2).Value = Math.Round(CDbl(DgvPerquisites.CurrentRow.Cells(2).Value), 0)
                DgvPerquisites.CurrentRow.Cells(3).Value = Math.Round(CDbl(DgvPerquisites.CurrentRow.Cells(3).Value), 0)
                ' The order-190 row carries no recovery here: recovered is forced to 0 and the
                ' whole value is chargeable. Other rows get value minus recovered.
                If DgvPerquisites.CurrentRow.Cells(5).Value = 190 Then
                    DgvPerquisites.CurrentRow.Cells(3).Value = 0
                    DgvPerquisites.CurrentRow.Cells(4).Value = DgvPerquisites.CurrentRow.Cells(2).Value
                Else
                    DgvPerquisites.CurrentRow.Cells(4).Value = DgvPerquisites.CurrentRow.Cells(2).Value - DgvPerquisites.CurrentRow.Cells(3).Value
                End If

            Else
                ' Example with the flag off: 1500.456 and 200 become 1500.46 and 200, giving
                ' 1300.46 chargeable.
                DgvPerquisites.CurrentRow.Cells(2).Value = Math.Round(CDbl(DgvPerquisites.CurrentRow.Cells(2).Value), 2)
                DgvPerquisites.CurrentRow.Cells(3).Value = Math.Round(CDbl(DgvPerquisites.CurrentRow.Cells(3).Value), 2)
                If DgvPerquisites.CurrentRow.Cells(5).Value = 190 Then
                    DgvPerquisites.CurrentRow.Cells(3).Value = 0
                    DgvPerquisites.CurrentRow.Cells(4).Value = DgvPerquisites.CurrentRow.Cells(2).Value
                Else
                    DgvPerquisites.CurrentRow.Cells(4).Value = DgvPerquisites.CurrentRow.Cells(2).Value - DgvPerquisites.CurrentRow.Cells(3).Value
                End If

            End If
            AddTotal()
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Lets DecimalValidsal filter keystrokes only in the three amount columns; other columns are
    ''' not filtered. If it throws, Handled is set so the key is discarded before the message is
    ''' shown.
    ''' </summary>
    Private Sub txtBox12BAdetails_KeyPress(sender As Object, e As KeyPressEventArgs)
        Try

            Dim txttable As Telerik.WinControls.UI.RadTextBoxEditorElement = sender
            Dim intColIndex As String = DgvPerquisites.Columns(DgvPerquisites.CurrentCell.ColumnIndex).Name
            If intColIndex = "ColAmountofperquisite" OrElse intColIndex = "ColAmountRecovered" OrElse intColIndex = "ColValueofperquisite" Then
                DecimalValidsal(txttable, e)
            Else
            End If

        Catch ex As Exception
            e.Handled = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the employee's stored data for the year. Three deletes are queued first, then the
    ''' inserts built from the grid and header, and the whole list goes to executeTransaction. The
    ''' deletes must stay ahead of the inserts that recreate the same organisation, employee and
    ''' year keys. EndEdit commits a cell still being edited so its value is read, and
    ''' CheckDateformat normalises the date before it is converted.
    ''' </summary>
    Private Sub TlSSave_Click(sender As Object, e As EventArgs) Handles TlSSave.Click
        DgvPerquisites.EndEdit()
        CheckDateformat()

        Dim strsql As String = String.Empty
        Dim sqryStr As New ArrayList

        strsql = "Delete from Employee12BADetails where Orgid='" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "' and Empid='" & SqlText(sDDID.ToString()) & "' and finyear=" & gCurrentFinyear & " "
        sqryStr.Add(strsql)

        strsql = "Delete from Employee12BAOthers where Orgid='" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "' and Empid='" & SqlText(sDDID.ToString()) & "' and finyear=" & gCurrentFinyear & " "
        sqryStr.Add(strsql)

        ' Only the order-190 row carrying the fixed marker name AAProfitsinlieusection17 is
        ' removed from the benefit table; other rows there are kept.
        strsql = "Delete from Employee12BAOthersBenefit where Orgid='" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "' and Empid='" & SqlText(sDDID.ToString()) & "' and finyear=" & gCurrentFinyear & " and snorder=190 and PerquisitesName='AAProfitsinlieusection17' "
        sqryStr.Add(strsql)

        Dim sDate As String = String.Empty
        For lrowcount As Integer = 0 To DgvPerquisites.Rows.Count - 1
            ' Val gives 0 for blank cells, so a row is skipped only when all three of its amounts
            ' are negative.
            If Val(DgvPerquisites.Rows(lrowcount).Cells("ColValueofperquisite").Value) >= 0 Or Val(DgvPerquisites.Rows(lrowcount).Cells("ColAmountRecovered").Value) >= 0 Or Val(DgvPerquisites.Rows(lrowcount).Cells("ColAmountofperquisite").Value) >= 0 Then
                ' The order-190 row with no recovery goes to the benefit table under the fixed
                ' marker name, which FillEdit turns back into the display text.
                If Val(DgvPerquisites.Rows(lrowcount).Cells("ColOrderNo").Value) = 190 And Val(DgvPerquisites.Rows(lrowcount).Cells("ColValueofperquisite").Value) >= 0 And Val(DgvPerquisites.Rows(lrowcount).Cells("ColAmountRecovered").Value) = 0 Then
                    strsql = "Insert into Employee12BAOthersBenefit values ('" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "','" & SqlText(sDDID.ToString()) & "' ," & gCurrentFinyear & " , "
                    strsql = strsql & " 'AAProfitsinlieusection17' , "
                    strsql = strsql & " " & Val(DgvPerquisites.Rows(lrowcount).Cells("ColValueofperquisite").Value) & " , "
                    strsql = strsql & " " & Val(DgvPerquisites.Rows(lrowcount).Cells("ColAmountRecovered").Value) & " , "
                    strsql = strsql & " " & Val(DgvPerquisites.Rows(lrowcount).Cells("ColAmountofperquisite").Value) & " , "
                    strsql = strsql & " " & Val(DgvPerquisites.Rows(lrowcount).Cells("ColOrderNo").Value) & " ) "
                    sqryStr.Add(strsql)
                Else
                    ' For the order-190 row with a positive recovery no insert is written. Every
                    ' other row, including the total row 20, goes to Employee12BADetails with its
                    ' serial, name, amounts and order number.
                    If Val(DgvPerquisites.Rows(lrowcount).Cells("ColOrderNo").Value) = 190 And Val(DgvPerquisites.Rows(lrowcount).Cells("ColValueofperquisite").Value) >= 0 And Val(DgvPerquisites.Rows(lrowcount).Cells("ColAmountRecovered").Value) > 0 Then
                    Else
                        strsql = "Insert into Employee12BADetails values ('" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "','" & SqlText(sDDID.ToString()) & "' ," & gCurrentFinyear & " , "
                        strsql = strsql & " " & Val(DgvPerquisites.Rows(lrowcount).Cells("ColSNo").Value) & " , "
                        strsql = strsql & " '" & SqlText(DgvPerquisites.Rows(lrowcount).Cells("ColNatureofperquisites").Value.ToString()) & "' , "
                        strsql = strsql & " " & Val(DgvPerquisites.Rows(lrowcount).Cells("ColValueofperquisite").Value) & " , "
                        strsql = strsql & " " & Val(DgvPerquisites.Rows(lrowcount).Cells("ColAmountRecovered").Value) & " , "
                        strsql = strsql & " " & Val(DgvPerquisites.Rows(lrowcount).Cells("ColAmountofperquisite").Value) & " , "
                        strsql = strsql & " " & Val(DgvPerquisites.Rows(lrowcount).Cells("ColOrderNo").Value) & " ) "
                        sqryStr.Add(strsql)
                    End If
                End If
            End If
        Next
        ' An empty date is stored as 01/01/1900, which FillEdit shows as blank.
        If txtDate.Text = "" Or txtDate.Text Is Nothing Then
            sDate = CDate("01/01/1900")
        Else
            sDate = CDate(txtDate.Text.Trim())
        End If
        strsql = ""
        strsql = "Insert into Employee12BAOthers values ('" & SqlText(My.Settings.gCurrentOrgID.ToString()) & "','" & SqlText(sDDID.ToString()) & "' ," & gCurrentFinyear & " , "
        strsql = strsql & " " & Val(txtTaxpaid.Text) & " , "
        strsql = strsql & " '" & ConvertDateForSQL(sDate) & "' , "
        strsql = strsql & " " & IIf(ChkEmpCompany.Checked = True, 1, 0) & " )"
        sqryStr.Add(strsql)


        ' On a False result nothing further happens, and the form stays open with the user's
        ' entries.
        If ClsDLDataManager.executeTransaction(sqryStr) Then
            If Not sClose Then
                ShowMessage("Record save successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
            ClearControlvalue()
            FrmEdit12BADetails.FillGrid12BA()
            ' The form closes only when the transaction succeeded.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving. EndEdit first ends any open cell editor.
    ''' </summary>
    Private Sub TlSClose_Click(sender As Object, e As EventArgs) Handles TlSClose.Click
        DgvPerquisites.EndEdit()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Enter in the tax-paid box moves focus to the date box.
    ''' </summary>
    Private Sub txtTaxpaid_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTaxpaid.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' DecimalValid decides which keystrokes the tax-paid box accepts.
    ''' </summary>
    Private Sub txtTaxpaid_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTaxpaid.KeyPress
        Dim txtTable As Telerik.WinControls.UI.RadTextBox
        txtTable = sender
        DecimalValid(txtTable, e)
    End Sub

    ''' <summary>
    ''' Reformats the date as soon as the box loses focus. If anything in the call throws, this
    ''' handler clears the box, puts focus back on it and logs the error.
    ''' </summary>
    Private Sub txtDate_LostFocus(sender As Object, e As EventArgs) Handles txtDate.LostFocus
        Try
            CheckDateformat()
        Catch ex As Exception
            txtDate.Text = ""
            txtDate.Focus()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The serial and name columns (indexes 0 and 1) are read-only; only the amount columns can be
    ''' edited.
    ''' </summary>
    Private Sub DgvPerquisites_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvPerquisites.CellBeginEdit
        If e.ColumnIndex <= 1 Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Salary-derived amount set by FillEdit: fld2 before 2014, fld1c from 2014. A value of 0 or
    ''' less disables the double-click dialog on the order-190 row.
    ''' </summary>
    Dim iAllowance As Double = 0
    ''' <summary>
    ''' Double-clicking the name cell of the order-190 row opens FrmOtherbenefits modally when
    ''' iAllowance is positive. The dialog receives sDDID, the order number and the row index, and
    ''' totals are recomputed after it closes. Header clicks (row -1), other columns and other rows
    ''' do nothing. CInt of the cell's text works whether it holds the string from AddPerquisiteHead
    ''' or the number written by FillEdit.
    ''' </summary>
    Private Sub DgvPerquisites_CellDoubleClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvPerquisites.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex = 1 Then
            If iAllowance <= 0 And CInt(DgvPerquisites.Rows(e.RowIndex).Cells(5).Value.ToString()) = 190 Then
                Exit Sub
            ElseIf CInt(DgvPerquisites.Rows(e.RowIndex).Cells(5).Value.ToString()) = 190 Then
                Dim tempOtherBenefit As New FrmOtherbenefits()
                tempOtherBenefit.sEmp = sDDID
                tempOtherBenefit.ColOrderNo = CInt(DgvPerquisites.Rows(e.RowIndex).Cells(5).Value.ToString())
                tempOtherBenefit.irowSelect = e.RowIndex
                tempOtherBenefit.BringToFront()
                tempOtherBenefit.ShowDialog(Me)
                tempOtherBenefit.Close()
                tempOtherBenefit.Dispose()
                AddTotal()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Applies the same normalising as txtBox12BAdetails_Leave when a cell edit ends, with two
    ''' differences. A Nothing value, rather than empty text, becomes 0. Without roundoffsalflag,
    ''' the order-190 rule applies only before 2014.
    ''' </summary>
    Private Sub DgvPerquisites_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvPerquisites.CellEndEdit
        Try

            Dim intColName As String = DgvPerquisites.Columns(e.ColumnIndex).Name
            If intColName = "ColAmountRecovered" OrElse intColName = "ColValueofperquisite" Then
                If e.ColumnIndex = 2 Then
                    If IsDBNull(DgvPerquisites.CurrentRow.Cells(2).Value) Then
                        Exit Sub
                    Else
                        If DgvPerquisites.CurrentRow.Cells(2).Value Is Nothing Then
                            DgvPerquisites.CurrentRow.Cells(2).Value = 0
                        End If
                    End If
                End If

                If e.ColumnIndex = 3 Then
                    If IsDBNull(DgvPerquisites.CurrentRow.Cells(3).Value) Then
                        Exit Sub
                    Else
                        If DgvPerquisites.CurrentRow.Cells(3).Value Is Nothing Then
                            DgvPerquisites.CurrentRow.Cells(3).Value = 0
                        End If
                    End If
                End If

            Else
            End If
            If roundoffsalflag = True Then
                DgvPerquisites.CurrentRow.Cells(2).Value = Math.Round(CDbl(DgvPerquisites.CurrentRow.Cells(2).Value), 0)
                DgvPerquisites.CurrentRow.Cells(3).Value = Math.Round(CDbl(DgvPerquisites.CurrentRow.Cells(3).Value), 0)
                If DgvPerquisites.CurrentRow.Cells(5).Value = 190 Then
                    DgvPerquisites.CurrentRow.Cells(3).Value = 0
                    DgvPerquisites.CurrentRow.Cells(4).Value = DgvPerquisites.CurrentRow.Cells(2).Value
                Else
                    DgvPerquisites.CurrentRow.Cells(4).Value = DgvPerquisites.CurrentRow.Cells(2).Value - DgvPerquisites.CurrentRow.Cells(3).Value
                End If

            Else
                DgvPerquisites.CurrentRow.Cells(2).Value = Math.Round(CDbl(DgvPerquisites.CurrentRow.Cells(2).Value), 2)
                DgvPerquisites.CurrentRow.Cells(3).Value = Math.Round(CDbl(DgvPerquisites.CurrentRow.Cells(3).Value), 2)
                If gCurrentFinyear < 2014 Then
                    If DgvPerquisites.CurrentRow.Cells(5).Value = 190 Then
                        DgvPerquisites.CurrentRow.Cells(3).Value = 0
                        DgvPerquisites.CurrentRow.Cells(4).Value = DgvPerquisites.CurrentRow.Cells(2).Value
                    Else
                        DgvPerquisites.CurrentRow.Cells(4).Value = DgvPerquisites.CurrentRow.Cells(2).Value - DgvPerquisites.CurrentRow.Cells(3).Value
                    End If
                Else
                    ' From 2014, with rounding to two places, every row, including order 190, gets
                    ' value minus recovered; for example 5000 and 1000 give 4000.
                    DgvPerquisites.CurrentRow.Cells(4).Value = DgvPerquisites.CurrentRow.Cells(2).Value - DgvPerquisites.CurrentRow.Cells(3).Value
                End If
            End If
            AddTotal()

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Suppresses the context menu on row header cells only.
    ''' </summary>
    Private Sub DgvPerquisites_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvPerquisites.ContextMenuOpening
        If TypeOf (e.ContextMenuProvider) Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Grid data errors, such as text that cannot convert to the cell type, are swallowed instead
    ''' of raising an exception.
    ''' </summary>
    Private Sub DgvPerquisites_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvPerquisites.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Cancels both paste shortcuts, Ctrl+V and Shift+Insert, on the grid.
    ''' </summary>
    Private Sub DgvPerquisites_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvPerquisites.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Applies the shared background image and fixes the grid's header row at 50 pixels.
    ''' </summary>
    Private Sub Frm12ba_Load(sender As Object, e As EventArgs) Handles Me.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        DgvPerquisites.MasterView.TableHeaderRow.MinHeight = 50
        DgvPerquisites.MasterView.TableHeaderRow.Height = 50
    End Sub
End Class
