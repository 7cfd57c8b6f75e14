' Formats a bound DataGridView according to its Name. Each branch binds the given DataTable and
' then hides, renames, sizes and aligns columns by the table's column names. It also adds unbound
' Status and/or Select columns at fixed positions, and colours rows or fills the Status cell from
' a per-row flag column. Several branches change the layout by comparing the module-level
' gCurrentFinyear to 2012 or 2013. DGUpdatePanGrid also runs one database query per row through
' ClsDLDataManager.getDataReader to fill in PAN values. Option Compare Text makes every string
' comparison here case-insensitive, including the grid-name Select Case and the flag tests, so "u"
' matches "U".
Option Compare Text

Imports DataAccessLayer


Partial Module GlobalRevisedFunction
    ''' <summary>
    ''' sGridName's Name chooses the branch, and dt supplies the rows. iLoad is read only in the
    ''' DGDeducteePan branch, where True skips the per-row pass and the sort settings. A grid whose
    ''' Name matches no Case is only left with its DataSource cleared. Every branch reads columns by
    ''' name through Columns("..."), which gives Nothing for a name that is missing, so the table
    ''' must carry the exact column names each branch uses.
    ''' </summary>
    Public Sub DataGridFormat(ByVal sGridName As DataGridView, ByVal dt As DataTable, Optional ByVal iLoad As Boolean = False)
        Dim sGrids As New DataGridView
        ' sGrids ends up referring to the same grid object as sGridName, so every change below is
        ' made on the caller's grid.
        sGrids = sGridName
        ' Unbinding first means each branch starts by rebinding to dt. Unbound columns that an
        ' earlier call added are not part of the table, so the ColumnCount checks in each branch
        ' deal with them.
        sGrids.DataSource = Nothing
        Select Case sGridName.Name
            ' Challan list. It sets widths and alignment on bound columns, adds a Status text
            ' column at index 0, colours rows by two flags and then writes Status text.
            Case "DGChallan"
                sGrids.DataSource = dt
                sGrids.Columns("Record Flag").Width = 50
                sGrids.Columns("Record Flag").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                sGrids.Columns("SerialNumber").Width = 60
                sGrids.Columns("SerialNumber").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                sGrids.Columns("SectionCode").Width = 60
                sGrids.Columns("SectionCode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                sGrids.Columns("Cheque No").Width = 90
                sGrids.Columns("Cheque No").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                sGrids.Columns("Challan Seq.No.").Width = 90
                sGrids.Columns("Challan Seq.No.").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' The Status column is created on every call but is added to the grid only when
                ' the count test below matches.
                Dim col As New DataGridViewTextBoxColumn
                col.HeaderText = "Status"
                col.Width = 60

                ' From 2013 on, SectionCode and Cheque No are hidden and 25 bound columns are
                ' expected. Earlier years show both columns and expect 24.
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        sGrids.Columns("SectionCode").Visible = False
                        sGrids.Columns("Cheque No").Visible = False

                        ' Trace for 2013 and later: on a first call the grid holds 25 columns, so
                        ' Status is inserted and the count becomes 26. On a repeat call the count
                        ' is 26, index 0 is removed to bring it to 25, and a fresh Status column
                        ' is inserted.
                        If sGrids.ColumnCount = 26 Then
                            sGrids.Columns.RemoveAt(0)
                        End If

                        If sGrids.ColumnCount = 25 Then
                            sGrids.Columns.Insert(0, col)
                        End If
                    ' The same remove-then-insert pattern is used with counts one lower: 25
                    ' triggers the removal and 24 triggers the insertion.
                    Case Else
                        sGrids.Columns("SectionCode").Visible = True
                        sGrids.Columns("Cheque No").Visible = True
                        If sGrids.ColumnCount = 25 Then
                            sGrids.Columns.RemoveAt(0)
                        End If
                        If sGrids.ColumnCount = 24 Then
                            sGrids.Columns.Insert(0, col)
                        End If
                End Select


                ' First row pass, which colours rows by challan_status_indic and Record Flag.
                ' Cell-level Style overrides the row's DefaultCellStyle, so a coloured Challan
                ' Seq.No. cell keeps its colour inside a coloured row.
                For i As Integer = 0 To sGrids.RowCount - 1
                    ' Statuses 1, 2 and 4 never paint Challan Seq.No. red. Status 2 makes it
                    ' yellow, status 4 makes it CornflowerBlue, and status 1 leaves it as is. For
                    ' these statuses, only a "U" flag changes the row colour.
                    If Trim(sGrids.Rows(i).Cells("challan_status_indic").Value).ToString = "1" Or Trim(sGrids.Rows(i).Cells("challan_status_indic").Value).ToString = "2" Or Trim(sGrids.Rows(i).Cells("challan_status_indic").Value).ToString = "4" Then
                        If Trim(sGrids.Rows(i).Cells("challan_status_indic").Value).ToString = "2" Then
                            sGrids.Rows(i).Cells("Challan Seq.No.").Style.BackColor = Color.Yellow
                        End If
                        If Trim(sGrids.Rows(i).Cells("challan_status_indic").Value).ToString = "4" Then
                            sGrids.Rows(i).Cells("Challan Seq.No.").Style.BackColor = Color.CornflowerBlue
                        End If

                        Select Case Trim(sGrids.Rows(i).Cells("Record Flag").Value).ToString
                            Case "U"
                                sGrids.Rows(i).DefaultCellStyle.BackColor = Color.GreenYellow
                                sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black

                            Case Else

                        End Select

                    Else
                        ' Any other status reaches this flag switch. "A" colours the row Goldenrod
                        ' and leaves Challan Seq.No. unpainted. "O", "U", "D" and any other flag
                        ' paint that cell red. Example: status "3" with flag "D" gives an Azure
                        ' row with a red Challan Seq.No.
                        Select Case Trim(sGrids.Rows(i).Cells("Record Flag").Value).ToString
                            Case "O"
                                sGrids.Rows(i).Cells("Challan Seq.No.").Style.BackColor = Color.Red
                            Case "A"
                                sGrids.Rows(i).DefaultCellStyle.BackColor = Color.Goldenrod
                                sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                            Case "U"
                                sGrids.Rows(i).DefaultCellStyle.BackColor = Color.GreenYellow
                                sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                                sGrids.Rows(i).Cells("Challan Seq.No.").Style.BackColor = Color.Red
                            Case "D"
                                sGrids.Rows(i).DefaultCellStyle.BackColor = Color.Azure
                                sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                                sGrids.Rows(i).Cells("Challan Seq.No.").Style.BackColor = Color.Red
                            Case Else

                                sGrids.Rows(i).Cells("Challan Seq.No.").Style.BackColor = Color.Red
                        End Select
                    End If
                Next

                ' The internal columns are hidden only when the bound table produced any columns.
                ' The width settings above already assumed that they did.
                If sGrids.Columns.Count > 0 Then
                    sGrids.Columns("OrgID").Visible = False
                    sGrids.Columns("OrgName").Visible = False

                    sGrids.Columns("Challanid").Visible = False
                    ' This branch relabels Penalty as "Fees" and shows it from 2012 on. The
                    ' DgvChSelect branch uses 2013 for the same change.
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            sGrids.Columns("Penalty").HeaderText = "Fees"
                            sGrids.Columns("Penalty").Visible = True
                        Case Else
                            sGrids.Columns("Penalty").Visible = False
                    End Select
                    sGrids.Columns("Cheque Date").Visible = False
                    sGrids.Columns("challan_status_indic").Visible = False

                    sGrids.Columns("Record Flag").Visible = False

                    sGrids.Columns("TDSFileBookEntry").Visible = False

                End If
                sGrids.Columns("SerialNumber").HeaderText = "Serial Number"
                sGrids.Columns("SectionCode").HeaderText = "Section Code"
                sGrids.Columns("TotalAmount").HeaderText = "Total Amount"
                ' Interest1 and Others1 may be absent from dt. The empty Catch lets the branch
                ' continue when a missing column makes the HeaderText assignment throw.
                Try
                    sGrids.Columns("Interest1").HeaderText = "Interest (Allocated)"
                    sGrids.Columns("Others1").HeaderText = "Others (Allocated)"
                Catch ex As Exception

                End Try

                ' Second row pass, which fills Status at index 0. It holds the Status column only
                ' when the insertion above ran. Only flag "U" produces text ("Update"). "O", "A",
                ' "D" and every other flag blank the cell, whatever value it held.
                For i As Integer = 0 To sGrids.RowCount - 1
                    Dim sFlag As String = Trim(sGrids.Rows(i).Cells("Record Flag").Value).ToString
                    If sFlag = "O" Then
                        If sGrids.Rows(i).Cells(0).Value Is Nothing Then
                            sGrids.Rows(i).Cells(0).Value = ""
                        Else
                            sGrids.Rows(i).Cells(0).Value = ""
                        End If
                    ElseIf sFlag = "A" Then
                        sGrids.Rows(i).Cells(0).Value = ""
                    ElseIf sFlag = "U" Then
                        sGrids.Rows(i).Cells(0).Value = "Update"

                    ElseIf sFlag = "D" Then
                        sGrids.Rows(i).Cells(0).Value = ""

                    Else

                        If sGrids.Rows(i).Cells(0).Value Is Nothing Then
                            sGrids.Rows(i).Cells(0).Value = ""
                        Else
                            sGrids.Rows(i).Cells(0).Value = ""
                        End If
                    End If
                Next i
            ' Variant of the challan grid. All formatting and the Status column depend on dt
            ' having produced columns. The SectionCode and Cheque No visibility follows the same
            ' 2013 split as DGChallan.
            Case "DGChallanC3"
                sGrids.DataSource = dt
                If sGrids.Columns.Count > 0 Then
                    sGrids.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("OrgID").Visible = False
                    sGrids.Columns("Challanid").Visible = False
                    sGrids.Columns("SerialNumber").HeaderText = "Serial Number"
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            sGrids.Columns("SectionCode").HeaderText = "Section Code"
                            sGrids.Columns("SectionCode").Visible = False
                            sGrids.Columns("Cheque No").Visible = False
                        Case Else
                            sGrids.Columns("SectionCode").HeaderText = "Section Code"
                            sGrids.Columns("SectionCode").Visible = True
                            sGrids.Columns("Cheque No").Visible = True
                    End Select
                    sGrids.Columns("Record Flag").Width = 50
                    sGrids.Columns("Record Flag").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ' Record Flag is sized and then hidden. The row pass below still reads it by
                    ' name.
                    sGrids.Columns("Record Flag").Visible = False

                    sGrids.Columns("SerialNumber").Width = 50
                    sGrids.Columns("SerialNumber").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("SectionCode").Width = 50
                    sGrids.Columns("SectionCode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Cheque No").Width = 80
                    sGrids.Columns("Cheque No").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Challan Seq.No.").Width = 70
                    sGrids.Columns("Challan Seq.No.").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("BSR Code").Width = 70
                    sGrids.Columns("BSR Code").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Date of Deposit").Width = 80
                    sGrids.Columns("Date of Deposit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Book Entry").Width = 70
                    sGrids.Columns("Book Entry").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Tax Actual Deposited").Width = 100
                    sGrids.Columns("Tax Actual Deposited").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Income Tax").Width = 100
                    sGrids.Columns("Income Tax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Surcharge").Width = 100
                    sGrids.Columns("Surcharge").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("EducationCess + Shec").Width = 80
                    sGrids.Columns("EducationCess + Shec").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Interest").Width = 80
                    sGrids.Columns("Interest").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Others").Width = 80
                    sGrids.Columns("Others").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Penalty").Width = 80
                    sGrids.Columns("Penalty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Total Amount").Width = 100
                    sGrids.Columns("Total Amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    sGrids.Columns("Interest1").Width = 80
                    sGrids.Columns("Interest1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    sGrids.Columns("Interest1").HeaderText = "Interest (Allocated)"

                    sGrids.Columns("Others1").Width = 80
                    sGrids.Columns("Others1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    sGrids.Columns("Others1").HeaderText = "Others (Allocated)"

                    ' This branch expects 20 bound columns. A count of 21 is first reduced by
                    ' removing index 0, and at exactly 20 the Status column goes in at index 0.
                    Dim col As New DataGridViewTextBoxColumn
                    col.HeaderText = "Status"
                    col.Width = 70
                    If sGrids.ColumnCount = 21 Then
                        sGrids.Columns.RemoveAt(0)
                    End If
                    If sGrids.ColumnCount = 20 Then
                        sGrids.Columns.Insert(0, col)
                    End If

                    ' In this branch only flag "A" writes text ("Add"). All other flags blank the
                    ' Status cell, and no row colouring is applied.
                    For i As Integer = 0 To sGrids.RowCount - 1
                        Dim sFlag As String = Trim(sGrids.Rows(i).Cells("Record Flag").Value).ToString
                        If sFlag = "O" Then
                            If sGrids.Rows(i).Cells(0).Value Is Nothing Then
                                sGrids.Rows(i).Cells(0).Value = ""
                            Else
                                sGrids.Rows(i).Cells(0).Value = ""
                            End If
                        ElseIf sFlag = "A" Then
                            sGrids.Rows(i).Cells(0).Value = "Add"
                        Else
                            If sGrids.Rows(i).Cells(0).Value Is Nothing Then
                                sGrids.Rows(i).Cells(0).Value = ""
                            Else

                                sGrids.Rows(i).Cells(0).Value = ""
                            End If
                        End If
                    Next i
                    ' Penalty is hidden here for every financial year, after its width and
                    ' alignment were set above.
                    sGrids.Columns("Penalty").Visible = False

                End If
            ' Deductee list with two unbound columns: a Select checkbox at index 0 and Status at
            ' index 1. For 2013 and later, six more bound columns are hidden.
            Case "DGDeducteeC3"
                sGrids.DataSource = dt
                sGrids.Columns("DeducteeID").Visible = False
                sGrids.Columns("Transactionid").Visible = False
                sGrids.Columns("PanRefNumber").Visible = False

                sGrids.Columns("DeducteeType").Visible = False
                sGrids.Columns("RecptType").Visible = False
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        sGrids.Columns("Option1").Visible = False
                        sGrids.Columns("CertificateNo").Visible = False
                        sGrids.Columns("TDSDTAARate").Visible = False
                        sGrids.Columns("Natureofremittance").Visible = False
                        sGrids.Columns("UniAckNo").Visible = False
                        sGrids.Columns("CountryMade").Visible = False
                    Case Else
                End Select
                Dim col As New DataGridViewCheckBoxColumn
                col.HeaderText = "Select"
                col.Width = 45

                Dim col1 As New DataGridViewTextBoxColumn
                col1.HeaderText = "Status"
                col1.Width = 60

                ' For 2013 and later, 29 bound columns are expected. 31 means both added columns
                ' are still present, so indices 0 and 1 are removed (two RemoveAt(0) calls) before
                ' reinserting. Earlier years use 22 and 24. Either way, inserting at 0 and then at
                ' 1 puts Select first and Status second.
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        If sGrids.ColumnCount = 31 Then
                            sGrids.Columns.RemoveAt(0)
                            sGrids.Columns.RemoveAt(0)
                        End If

                        If sGrids.ColumnCount = 29 Then
                            sGrids.Columns.Insert(0, col)
                            sGrids.Columns.Insert(1, col1)
                            ' sboolCheck is a module-level flag. It is set only when the two
                            ' columns are actually inserted, and this method never clears it.
                            sboolCheck = True

                        End If
                    Case Else

                        If sGrids.ColumnCount = 24 Then
                            sGrids.Columns.RemoveAt(0)
                            sGrids.Columns.RemoveAt(0)
                        End If

                        If sGrids.ColumnCount = 22 Then
                            sGrids.Columns.Insert(0, col)
                            sGrids.Columns.Insert(1, col1)
                            sboolCheck = True
                        End If
                End Select

                ' Subtraction binds tighter than &, so the count is computed before concatenation.
                ' Example: 11 grid rows give "Total Records: 10".
                iTotalChallanDeductee = "Total Records: " & sGrids.RowCount - 1
                sGrids.Columns("TotalTaxDeducted").HeaderText = "Total Tax Deducted"
                sGrids.Columns("TotalTaxDeposited").HeaderText = "Total Tax Deposited"

                sGrids.Columns("Record Flag").Width = 50
                sGrids.Columns("Record Flag").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                sGrids.Columns("Record Flag").Visible = False

                sGrids.Columns("Challan Seq.No.").Width = 60
                sGrids.Columns("Challan Seq.No.").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("DD Record No").Width = 60
                sGrids.Columns("DD Record No").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Name").Width = 110
                sGrids.Columns("PAN").Width = 70

                ' Row pass for this grid. Status is at index 1 because Select occupies index 0.
                ' "A", "U" and "D" give Goldenrod, GreenYellow and Azure rows with "Add", "Update"
                ' and "Delete". "O" and any other flag blank the Status cell.
                For i As Integer = 0 To sGrids.RowCount - 1
                    Dim sFlag As String = Trim(sGrids.Rows(i).Cells("Record Flag").Value).ToString
                    If sFlag = "O" Then
                        If sGrids.Rows(i).Cells(1).Value Is Nothing Then
                            sGrids.Rows(i).Cells(1).Value = ""
                        Else
                            sGrids.Rows(i).Cells(1).Value = ""
                        End If
                    ElseIf sFlag = "A" Then
                        sGrids.Rows(i).DefaultCellStyle.BackColor = Color.Goldenrod
                        sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                        sGrids.Rows(i).Cells(1).Value = "Add"
                    ElseIf sFlag = "U" Then
                        sGrids.Rows(i).DefaultCellStyle.BackColor = Color.GreenYellow
                        sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                        sGrids.Rows(i).Cells(1).Value = "Update"
                    ElseIf sFlag = "D" Then
                        sGrids.Rows(i).DefaultCellStyle.BackColor = Color.Azure
                        sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                        sGrids.Rows(i).Cells(1).Value = "Delete"
                    Else
                        If sGrids.Rows(i).Cells(1).Value Is Nothing Then
                            sGrids.Rows(i).Cells(1).Value = ""
                        Else

                            sGrids.Rows(i).Cells(1).Value = ""
                        End If
                    End If
                Next i
            ' PAN review list. Name and PAN are read-only, and a Status column is appended after
            ' the six bound columns rather than placed in front.
            Case "DGDeducteePan"
                sGrids.DataSource = dt
                sGrids.Columns("DeducteeID").Visible = False
                sGrids.Columns("PanvalidFlag").Visible = False
                sGrids.Columns("PanCountUpdate").Visible = False
                sGrids.Columns("PANUpdateFlag").Visible = False

                sGrids.Columns("Name").Width = 170
                sGrids.Columns("PAN").Width = 90

                sGrids.Columns("Name").ReadOnly = True
                sGrids.Columns("PAN").ReadOnly = True

                Dim col As New DataGridViewTextBoxColumn
                col.HeaderText = "Status"
                col.Width = 70

                ' Inserting at index 6 into 6 columns places Status last. A count of 7 leads to
                ' one removal at index 0 before the count test for insertion.
                If sGrids.ColumnCount = 7 Then
                    sGrids.Columns.RemoveAt(0)
                End If
                If sGrids.ColumnCount = 6 Then
                    sGrids.Columns.Insert(6, col)
                End If
                ' When iLoad is True, the rows are neither coloured nor given Status text, and the
                ' three columns keep their default sort mode.
                If iLoad = False Then
                    For i As Integer = 0 To sGrids.RowCount - 1
                        ' Only the exact texts "True" and "False" change anything. "False" paints
                        ' the PAN cell red with WhiteSmoke text, and any other value, such as an
                        ' empty one, leaves the row untouched.
                        Dim sFlag As String = Trim(sGrids.Rows(i).Cells("PanvalidFlag").Value).ToString
                        If sFlag = "True" Then
                            sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                        ElseIf sFlag = "False" Then
                            sGrids.Rows(i).Cells("Pan").Style.BackColor = Color.Red
                            sGrids.Rows(i).Cells("Pan").Style.ForeColor = Color.WhiteSmoke
                        End If
                        ' PanUpdateFlag "PU" writes "Update" into the appended Status column at
                        ' index 6. Any other value blanks it.
                        If sGrids.Rows(i).Cells("PanUpdateFlag").Value.ToString.ToUpper = "PU" Then

                            sGrids.Rows(i).Cells(6).Value = "Update"
                        Else
                            sGrids.Rows(i).Cells(6).Value = ""
                        End If
                    Next i

                    ' Header clicks cannot sort PAN, Name or the Status column.
                    sGrids.Columns("Pan").SortMode = DataGridViewColumnSortMode.NotSortable
                    sGrids.Columns("Name").SortMode = DataGridViewColumnSortMode.NotSortable
                    sGrids.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable

                End If
            ' PAN correction grid with three unbound columns: Select, Status and Correction Pan.
            ' After formatting, each row is filled from the revised tables and the grid is locked.
            Case "DGUpdatePanGrid"
                sGrids.DataSource = dt
                sGrids.Columns("DeducteeID").Visible = False
                sGrids.Columns("Transactionid").Visible = False
                sGrids.Columns("PanRefNumber").Visible = False
                sGrids.Columns("PanUpdateFlag").Visible = False
                sGrids.Columns("SD_TDDetails").Visible = False
                sGrids.Columns("PanCountUpdate").Visible = False

                Dim col As New DataGridViewCheckBoxColumn
                col.HeaderText = "Select"
                col.Width = 45

                Dim col1 As New DataGridViewTextBoxColumn
                col1.HeaderText = "Status"
                col1.Width = 70

                Dim col2 As New DataGridViewTextBoxColumn
                col2.HeaderText = "Correction Pan"
                col2.Width = 100

                ' Trace: 11 bound columns get Select at 0 and Status at 1, making 13. Inserting at
                ' 13 then appends Correction Pan as the last column, index 13 of 14. On a repeat
                ' call the 14 columns lose index 0 three times, which brings the count back to 11
                ' before reinsertion.
                If sGrids.ColumnCount = 14 Then
                    sGrids.Columns.RemoveAt(0)
                    sGrids.Columns.RemoveAt(0)
                    sGrids.Columns.RemoveAt(0)
                End If

                If sGrids.ColumnCount = 11 Then
                    sGrids.Columns.Insert(0, col)
                    sGrids.Columns.Insert(1, col1)
                    sGrids.Columns.Insert(13, col2)
                    sboolCheck = True
                End If

                ' Index 1 is the Status column when the insertion above ran.
                sGrids.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Record Flag").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                sGrids.Columns("Record Flag").Visible = False

                sGrids.Columns("Challan No / SD Record No").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Line No").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                sGrids.Columns("Line No").ReadOnly = True
                sGrids.Columns("Name").ReadOnly = True
                sGrids.Columns("Submitted Pan").ReadOnly = True
                sGrids.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
                ' Auto-sizing fits every column to its contents. Status is then set back to 70
                ' because the resize would otherwise change its width.
                sGrids.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                sGrids.Columns(1).Width = 70


                ' One query per row fetches the stored PAN and the corrected PAN for that
                ' deductee, organisation and RevisedQtr.
                For i As Integer = 0 To sGrids.RowCount - 1
                    Dim sSql As String
                    sSql = ""
                    ' A "TD" row joins the transactions table on Transactionid. Any other row
                    ' joins the salary table, matching Salaryid against the same Transactionid
                    ' cell. Values placed between quotes have each single quote doubled first, and
                    ' RevisedQtr goes in unquoted as a number.
                    If sGrids.Rows(i).Cells("SD_TDDetails").Value.ToString.ToUpper = "TD" Then
                        sSql = "SELECT  DM.PAN as [Old Pan] , DMR.PanNoRv as [Correction Pan] from DeducteeMasterRevised  DM "
                        sSql = sSql & " inner join DeducteeTransactionsRevised DMR on DMR.Deducteeid=DM.DeducteeID "
                        sSql = sSql & " where DM.Orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "'  and DM.Deducteeid='" & Replace(sGrids.Rows(i).Cells("DeducteeID").Value.ToString, "'", "''") & "'   and DMR.Transactionid='" & Replace(sGrids.Rows(i).Cells("Transactionid").Value.ToString, "'", "''") & "'  and DM.Quarter=" & RevisedQtr & "  "
                    Else
                        sSql = "SELECT  DM.PAN as [Old Pan] , DMR.PanNoRv as [Correction Pan] from DeducteeMasterRevised  DM "
                        sSql = sSql & " inner join EmployeesalaryDetailsRevised DMR on DMR.empid=DM.DeducteeID "
                        sSql = sSql & " where DM.Orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "'  and DM.Deducteeid='" & Replace(sGrids.Rows(i).Cells("DeducteeID").Value.ToString, "'", "''") & "'   and DMR.Salaryid='" & Replace(sGrids.Rows(i).Cells("Transactionid").Value.ToString, "'", "''") & "'  and DM.Quarter=" & RevisedQtr & "  "
                    End If

                    Dim sOrgPan As String = ""
                    Dim sCorrPan As String = ""
                    Dim dtrrevised As OleDb.OleDbDataReader = ClsDLDataManager.getDataReader(sSql)
                    ' Read is called once, so only the first matching record is used. When the
                    ' query returns nothing, the row's cells keep their bound values.
                    dtrrevised.Read()
                    If dtrrevised.HasRows = True Then
                        sOrgPan = dtrrevised(0).ToString
                        sCorrPan = dtrrevised(1).ToString
                        ' With "PU", both PAN values are shown, Correction Pan goes into index 13,
                        ' and the row is marked "U" with Status "Update". Otherwise only the
                        ' stored PAN is shown, the row is marked "O" and Status is blank.
                        If sGrids.Rows(i).Cells("PanUpdateFlag").Value.ToString = "PU" Then
                            sGrids.Rows(i).Cells("Submitted Pan").Value = sOrgPan
                            sGrids.Rows(i).Cells(13).Value = sCorrPan
                            sGrids.Rows(i).Cells("Record Flag").Value = "U"
                            sGrids.Rows(i).Cells(1).Value = "Update"
                        Else
                            sGrids.Rows(i).Cells("Submitted Pan").Value = sOrgPan
                            sGrids.Rows(i).Cells("Record Flag").Value = "O"
                            sGrids.Rows(i).Cells(1).Value = ""
                        End If
                    End If
                    ' The reader is closed before the next row's query is opened.
                    dtrrevised.Close()



                Next i


                ' Colouring here reads PanUpdateFlag, not Record Flag. "U" and "PU" both give
                ' GreenYellow rows, "A" gives Goldenrod, "D" gives Azure, and "O" or any other
                ' value leaves the row as is.
                For i As Integer = 0 To sGrids.RowCount - 1
                    Dim sFlag As String = sGrids.Rows(i).Cells("PanUpdateFlag").Value.ToString
                    If sFlag = "O" Then

                    ElseIf sFlag = "A" Then
                        sGrids.Rows(i).DefaultCellStyle.BackColor = Color.Goldenrod
                        sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black

                    ElseIf sFlag = "U" Then
                        sGrids.Rows(i).DefaultCellStyle.BackColor = Color.GreenYellow
                        sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black


                    ElseIf sFlag = "D" Then
                        sGrids.Rows(i).DefaultCellStyle.BackColor = Color.Azure
                        sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                    ElseIf sFlag = "PU" Then
                        sGrids.Rows(i).DefaultCellStyle.BackColor = Color.GreenYellow
                        sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                    Else
                    End If
                    ' A PanCountUpdate above 1 marks Submitted Pan in Chocolate, independently of
                    ' the row colour chosen above.
                    If sGrids.Rows(i).Cells("PanCountUpdate").Value > 1 Then
                        sGrids.Rows(i).Cells("Submitted Pan").Style.BackColor = Color.Chocolate
                        sGrids.Rows(i).Cells("Submitted Pan").Style.ForeColor = Color.Black
                    End If

                Next

                ' The whole grid, including the Select checkbox column, becomes read-only once
                ' filled.
                sGrids.ReadOnly = True
            ' Employee salary summary. Amount columns are right-aligned, headers use a bold
            ' 8.25-point font, and the visible columns cannot be sorted.
            Case "DgvEmpSalary"
                sGrids.DataSource = dt
                sGrids.Columns("Record Flag").Width = 50
                sGrids.Columns("Record Flag").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                sGrids.Columns("Record Flag").Visible = False
                sGrids.Columns("Name").Width = 150
                sGrids.Columns("PAN").Width = 85
                sGrids.Columns("PAN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                sGrids.Columns("Total Salary").Width = 95
                sGrids.Columns("Total Salary").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                sGrids.Columns("Total Taxable Income").Width = 95
                sGrids.Columns("Total Taxable Income").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                sGrids.Columns("Total Tax").Width = 95
                sGrids.Columns("Total Tax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                sGrids.Columns("Net Tax Payable").Width = 95
                sGrids.Columns("Net Tax Payable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                sGrids.Columns("Tax Deducted").Width = 95
                sGrids.Columns("Tax Deducted").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                sGrids.Columns("Payable/Refund").Width = 95
                sGrids.Columns("Payable/Refund").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                sGrids.ColumnHeadersDefaultCellStyle.Font = New Font("Times New Roman", CSng(8.25), FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

                sGrids.Columns("Name").SortMode = DataGridViewColumnSortMode.NotSortable
                sGrids.Columns("PAN").SortMode = DataGridViewColumnSortMode.NotSortable
                sGrids.Columns("Total Salary").SortMode = DataGridViewColumnSortMode.NotSortable
                sGrids.Columns("Total Taxable Income").SortMode = DataGridViewColumnSortMode.NotSortable
                sGrids.Columns("Total Tax").SortMode = DataGridViewColumnSortMode.NotSortable
                sGrids.Columns("Net Tax Payable").SortMode = DataGridViewColumnSortMode.NotSortable
                sGrids.Columns("Tax Deducted").SortMode = DataGridViewColumnSortMode.NotSortable
                sGrids.Columns("Payable/Refund").SortMode = DataGridViewColumnSortMode.NotSortable

                If sGrids.ColumnCount > 0 Then
                    sGrids.Columns("Empid").Visible = False
                    sGrids.Columns("Salaryid").Visible = False
                End If
                Dim col As New DataGridViewTextBoxColumn
                col.HeaderText = "Status"
                col.Width = 70


                ' 11 bound columns are expected. 12 triggers one removal at index 0, and exactly
                ' 11 gets Status at index 0.
                If sGrids.ColumnCount = 12 Then
                    sGrids.Columns.RemoveAt(0)
                End If
                If sGrids.ColumnCount = 11 Then
                    sGrids.Columns.Insert(0, col)
                End If



                ' "A", "U" and "D" colour the row Goldenrod, GreenYellow or Azure and write "Add",
                ' "Update" or "Delete" into Status. "O" and any other flag leave it blank.
                For i As Integer = 0 To sGrids.RowCount - 1
                    Dim sFlag As String = Trim(sGrids.Rows(i).Cells("Record Flag").Value).ToString
                    If sFlag = "O" Then
                        sGrids.Rows(i).Cells(0).Value = ""
                    ElseIf sFlag = "A" Then
                        sGrids.Rows(i).DefaultCellStyle.BackColor = Color.Goldenrod
                        sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                        sGrids.Rows(i).Cells(0).Value = "Add"
                    ElseIf sFlag = "U" Then
                        sGrids.Rows(i).DefaultCellStyle.BackColor = Color.GreenYellow
                        sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                        sGrids.Rows(i).Cells(0).Value = "Update"

                    ElseIf sFlag = "D" Then
                        sGrids.Rows(i).DefaultCellStyle.BackColor = Color.Azure
                        sGrids.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                        sGrids.Rows(i).Cells(0).Value = "Delete"
                    Else

                        sGrids.Rows(i).Cells(0).Value = ""
                    End If

                Next
            ' Bulk deductee selection. A Select checkbox at index 0 is ticked from BulkUpdFlag,
            ' and no Status column is added.
            Case "DgvBulk"

                sGrids.DataSource = dt
                sGrids.Columns("DeducteeID").Visible = False
                sGrids.Columns("Transactionid").Visible = False
                sGrids.Columns("PanRefNumber").Visible = False

                sGrids.Columns("DeducteeType").Visible = False
                sGrids.Columns("RecptType").Visible = False

                sGrids.Columns("BulkUpdFlag").Visible = False

                Select Case gCurrentFinyear
                    Case Is >= 2013
                        sGrids.Columns("Option1").Visible = False
                    Case Else
                End Select
                Dim col As New DataGridViewCheckBoxColumn
                col.HeaderText = "Select"
                col.Width = 45

                ' For 2013 and later, 27 columns trigger one removal and the checkbox is inserted
                ' only when exactly 25 remain. Earlier years use 26 and 24. Any other count adds
                ' no checkbox.
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        If sGrids.ColumnCount = 27 Then
                            sGrids.Columns.RemoveAt(0)
                        End If

                        If sGrids.ColumnCount = 25 Then
                            sGrids.Columns.Insert(0, col)
                            sboolCheck = True

                        End If
                    Case Else

                        If sGrids.ColumnCount = 26 Then
                            sGrids.Columns.RemoveAt(0)


                        End If

                        If sGrids.ColumnCount = 24 Then
                            sGrids.Columns.Insert(0, col)
                            sboolCheck = True
                        End If
                End Select

                ' Unlike the DGDeducteeC3 branch, the full RowCount is shown here. Example: 11
                ' rows give "Total Records: 11".
                iTotalChallanDeductee = "Total Records: " & sGrids.RowCount
                sGrids.Columns("TotalTaxDeducted").HeaderText = "Total Tax Deducted"
                sGrids.Columns("TotalTaxDeposited").HeaderText = "Total Tax Deposited"

                sGrids.Columns("Record Flag").Width = 50
                sGrids.Columns("Record Flag").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                sGrids.Columns("Record Flag").Visible = False

                sGrids.Columns("Challan SrNo").Width = 50
                sGrids.Columns("Challan SrNo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("DD Record No").Width = 60
                sGrids.Columns("DD Record No").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Name").Width = 200
                sGrids.Columns("PAN").Width = 80
                sGrids.Columns("PAN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Section Code").Width = 50
                sGrids.Columns("Section Code").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Reason for lower").Width = 60
                sGrids.Columns("Reason for lower").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Book Entry").Width = 40
                sGrids.Columns("Date of Payment").Width = 70
                sGrids.Columns("Date of Deduction").Width = 70

                sGrids.Columns("Rate").Width = 60
                sGrids.Columns("Rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Education Cess").Width = 75
                sGrids.Columns("Shec").Width = 65
                sGrids.Columns("Surcharge").Width = 75

                ' A BulkUpdFlag of exactly 1 ticks the row's checkbox, and any other number clears
                ' it. Each checkbox cell is made editable so the user can change the selection.
                For i As Integer = 0 To sGrids.RowCount - 1
                    Dim sFlag As Integer = CInt(sGrids.Rows(i).Cells("BulkUpdFlag").Value)
                    If sFlag = 1 Then
                        sGrids.Rows(i).Cells(0).Value = True
                    Else
                        sGrids.Rows(i).Cells(0).Value = False
                    End If
                    sGrids.Rows(i).Cells(0).ReadOnly = False
                Next i

            ' Bulk challan selection. SectionCode and Cheque No follow the 2013 split, and a
            ' Select checkbox is added at index 0 and ticked from ChBulkUpdFlag.
            Case "DgvChSelect"
                sGrids.DataSource = dt
                sGrids.Columns("ChBulkUpdFlag").Visible = False

                sGrids.Columns("SerialNumber").Width = 60
                sGrids.Columns("SerialNumber").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("SectionCode").Width = 60
                sGrids.Columns("SectionCode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Cheque No").Width = 90
                sGrids.Columns("Cheque No").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Challan No").Width = 90
                sGrids.Columns("Challan No").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                sGrids.Columns("Book Entry").Width = 45
                sGrids.Columns("BSR Code").Width = 65
                sGrids.Columns("Date of Deposit").Width = 70

                sGrids.Columns("EducationCess + SHEC").Width = 75
                sGrids.Columns("Surcharge").Width = 75

                Dim col As New DataGridViewCheckBoxColumn
                col.HeaderText = "Select"
                col.Width = 45

                Select Case gCurrentFinyear
                    Case Is >= 2013
                        sGrids.Columns("SectionCode").Visible = False
                        sGrids.Columns("Cheque No").Visible = False

                    Case Else
                        sGrids.Columns("SectionCode").Visible = True
                        sGrids.Columns("Cheque No").Visible = True

                End Select

                ' 20 bound columns are expected. 21 triggers one removal at index 0, and exactly
                ' 20 gets the checkbox inserted at index 0.
                If sGrids.ColumnCount = 21 Then
                    sGrids.Columns.RemoveAt(0)
                End If

                If sGrids.ColumnCount = 20 Then
                    sGrids.Columns.Insert(0, col)


                End If

                If sGrids.Columns.Count > 0 Then
                    sGrids.Columns("OrgID").Visible = False

                    sGrids.Columns("Challanid").Visible = False
                    ' Penalty is relabelled "Fees" and shown from 2013 on, and hidden for earlier
                    ' years.
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            sGrids.Columns("Penalty").HeaderText = "Fees"
                            sGrids.Columns("Penalty").Visible = True
                        Case Else
                            sGrids.Columns("Penalty").Visible = False
                    End Select
                End If
                sGrids.Columns("SerialNumber").HeaderText = "Serial Number"
                sGrids.Columns("SectionCode").HeaderText = "Section Code"

                ' As in the DGChallan branch, the empty Catch lets formatting continue when
                ' Interest1 or Others1 is absent.
                Try
                    sGrids.Columns("Interest1").HeaderText = "Interest (Allocated)"
                    sGrids.Columns("Others1").HeaderText = "Others (Allocated)"
                Catch ex As Exception

                End Try
                ' A flag value of 1 ticks the checkbox at index 0, and any other number clears it.
                ' Each checkbox cell is left editable so the selection can be changed.
                For i As Integer = 0 To sGrids.RowCount - 1
                    Dim sFlag As Integer = CInt(sGrids.Rows(i).Cells("CHBulkUpdFlag").Value)
                    If sFlag = 1 Then
                        sGrids.Rows(i).Cells(0).Value = True
                    Else
                        sGrids.Rows(i).Cells(0).Value = False
                    End If
                    sGrids.Rows(i).Cells(0).ReadOnly = False
                Next i
        End Select
    End Sub

End Module
