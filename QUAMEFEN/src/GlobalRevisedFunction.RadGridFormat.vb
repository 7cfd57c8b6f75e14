' Binds a Telerik RadGridView to a DataTable and then formats it according to the grid control's
' Name. Each layout hides key and flag columns, sets widths, alignment and header text, adds an
' unbound Select checkbox column and/or a Status text column, and colours or labels rows from flag
' values in the bound data. Option Compare Text makes every string `=` and `Select Case`
' comparison in this module case-insensitive, so a flag of "u" matches "U" and "true" matches
' "True". Several layouts branch on the global gCurrentFinyear: column visibility and the expected
' column counts switch at 2013, and Challan No colours switch at 2026. The DGUpdatePanGrid layout
' also runs one database query per row through DataAccessLayer.ClsDLDataManager.getDataReader. The
' styling loops run after the extra columns are inserted because they address cells by position: 0
' or 1 for Select/Status, and 12 for Correction Pan.
Option Compare Text

Partial Module GlobalRevisedFunction

    ''' <summary>
    ''' Formats the grid passed in by matching its Name against the known layouts. A grid whose name
    ''' matches none of the cases is still cleared below, so it ends up with no data source and no
    ''' columns. iLoad is read only by the DGDeducteePan layout, where True skips the PAN colouring
    ''' and the sort locks. The global sboolCheck is set only to True here, and only on paths that
    ''' insert a Select checkbox column.
    ''' </summary>
    Public Sub DataGridFormat(ByVal sGridName As Telerik.WinControls.UI.RadGridView, ByVal dt As DataTable, Optional ByVal iLoad As Boolean = False)
        ' After the next assignment DG is the caller's grid control itself, so every change made
        ' through DG shows on the form's grid.
        Dim DG As New Telerik.WinControls.UI.RadGridView
        DG = sGridName
        ' Unbinding and clearing first removes columns left from an earlier call, including
        ' previously inserted Select/Status columns. The name lookups further down rely on the
        ' grid generating its columns from dt when it is rebound.
        DG.DataSource = Nothing
        DG.Columns.Clear()

        ' The case labels are control names, so renaming a grid on its form takes it out of every
        ' layout.
        Select Case (sGridName.Name)

            Case "DGChallan"

                Dim cstatusclmn As Telerik.WinControls.UI.GridViewTextBoxColumn
                ' Every column name used in this case must exist in dt, because the columns are
                ' looked up by name right after binding.
                DG.DataSource = dt
                DG.Columns("Record Flag").Width = 50
                DG.Columns("Record Flag").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("SerialNumber").Width = 60
                DG.Columns("SerialNumber").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("SectionCode").Width = 60
                DG.Columns("SectionCode").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("Cheque No").Width = 90
                DG.Columns("Cheque No").TextAlignment = ContentAlignment.MiddleCenter
                DG.Columns("Challan No").Width = 90
                DG.Columns("Challan No").TextAlignment = ContentAlignment.MiddleCenter

                ' Built unconditionally but added to the grid only when the column count matches
                ' one of the expected values below.
                cstatusclmn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
                cstatusclmn.HeaderText = "Status"
                cstatusclmn.Width = 60
                cstatusclmn.TextAlignment = ContentAlignment.MiddleCenter

                ' From 2013 onward SectionCode and Cheque No are hidden, and the expected counts
                ' in that branch are one higher than in the older branch.
                Select Case gCurrentFinyear
                    Case Is >= 2013

                        DG.Columns("SectionCode").IsVisible = False
                        DG.Columns("Cheque No").IsVisible = False
                        ' Worked trace: with 26 columns the first one is removed (leaving 25) and
                        ' Status is inserted at 0, giving 26 again. With 25 columns Status is
                        ' simply inserted. Any other count gets no Status column, and the label
                        ' pass further down then writes into whichever column is first.
                        If (DG.ColumnCount = 26) Then

                            DG.Columns.RemoveAt(0)
                        End If

                        If (DG.ColumnCount = 25) Then

                            DG.Columns.Insert(0, cstatusclmn)
                        End If


                    Case Else

                        DG.Columns("SectionCode").IsVisible = True
                        DG.Columns("Cheque No").IsVisible = True

                        ' Pre-2013 trace: 25 columns lose the first one and gain Status (still
                        ' 25); 24 columns just gain Status.
                        If (DG.ColumnCount = 25) Then

                            DG.Columns.RemoveAt(0)
                        End If

                        If (DG.ColumnCount = 24) Then

                            DG.Columns.Insert(0, cstatusclmn)
                        End If

                End Select


                Dim i As Integer = 0
                Dim j As Integer = 0

                ' First pass: colours cells from challan_status_indic and Record Flag. Trim turns
                ' each cell value into text before comparing.
                For i = 0 To DG.RowCount - 1

                    ' Status values 1, 2 and 4 take this branch. Any other status value, including
                    ' empty, is coloured by Record Flag and the financial year in the Else branch.
                    If (Trim(DG.Rows(i).Cells("challan_status_indic").Value).ToString() = "1") Or (Trim(DG.Rows(i).Cells("challan_status_indic").Value).ToString() = "2") Or (Trim(DG.Rows(i).Cells("challan_status_indic").Value).ToString() = "4") Then
                        ' Status 2 marks only the Challan No cell yellow; status 4 marks it
                        ' CornflowerBlue. Status 1 gets no Challan No colour here.
                        If (Trim(DG.Rows(i).Cells("challan_status_indic").Value).ToString() = "2") Then


                            DG.Rows(i).Cells("Challan No").Style.BackColor = Color.Yellow
                            DG.Rows(i).Cells("Challan No").Style.CustomizeFill = True
                        End If
                        If (Trim(DG.Rows(i).Cells("challan_status_indic").Value).ToString() = "4") Then


                            DG.Rows(i).Cells("Challan No").Style.BackColor = Color.CornflowerBlue
                            DG.Rows(i).Cells("Challan No").Style.CustomizeFill = True
                        End If



                        ' A "U" flag paints every cell in the row, Challan No included. For
                        ' example, a row with status 2 and flag U first gets a yellow Challan No,
                        ' then ends up GreenYellow across the whole row.
                        Select Case Trim(DG.Rows(i).Cells("Record Flag").Value).ToString()


                            Case "U"
                                For j = 0 To DG.ColumnCount - 1

                                    DG.Rows(i).Cells(j).Style.BackColor = Color.GreenYellow
                                    DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                    DG.Rows(i).Cells(j).Style.CustomizeFill = True

                                Next


                            Case Else

                        End Select
                    Else
                        ' Rows outside statuses 1/2/4 colour only the Challan No cell. From 2026
                        ' onward, O is LightBlue and flags other than O, A or U are left unfilled.
                        If (gCurrentFinyear >= 2026) Then
                            Select Case Trim(DG.Rows(i).Cells("Record Flag").Value).ToString()


                                Case "O"
                                    DG.Rows(i).Cells("Challan No").Style.BackColor = Color.LightBlue
                                    DG.Rows(i).Cells("Challan No").Style.CustomizeFill = True
                                Case "A"
                                    DG.Rows(i).Cells("Challan No").Style.BackColor = Color.Goldenrod
                                    DG.Rows(i).Cells("Challan No").Style.CustomizeFill = True
                                Case "U"
                                    DG.Rows(i).Cells("Challan No").Style.BackColor = Color.GreenYellow
                                    DG.Rows(i).Cells("Challan No").Style.CustomizeFill = True
                                Case Else

                            End Select
                        Else
                            ' Before 2026 an O flag and any unlisted flag both give a red Challan
                            ' No, and D gives Azure.
                            Select Case Trim(DG.Rows(i).Cells("Record Flag").Value).ToString()


                                Case "O"
                                    DG.Rows(i).Cells("Challan No").Style.BackColor = Color.Red
                                    DG.Rows(i).Cells("Challan No").Style.CustomizeFill = True
                                Case "A"
                                    DG.Rows(i).Cells("Challan No").Style.BackColor = Color.Goldenrod
                                    DG.Rows(i).Cells("Challan No").Style.CustomizeFill = True
                                Case "U"
                                    DG.Rows(i).Cells("Challan No").Style.BackColor = Color.GreenYellow
                                    DG.Rows(i).Cells("Challan No").Style.CustomizeFill = True
                                Case "D"
                                    DG.Rows(i).Cells("Challan No").Style.BackColor = Color.Azure
                                    DG.Rows(i).Cells("Challan No").Style.CustomizeFill = True
                                Case Else
                                    DG.Rows(i).Cells("Challan No").Style.BackColor = Color.Red
                                    DG.Rows(i).Cells("Challan No").Style.CustomizeFill = True
                            End Select
                        End If
                    End If
                Next

                ' Helper columns are hidden only after the colouring loop, because hidden columns
                ' still keep their values. The Penalty column is shown and headed "Fees" from 2013
                ' onward, and is hidden in earlier years.
                If DG.Columns.Count > 0 Then
                    DG.Columns("OrgID").IsVisible = False
                    DG.Columns("OrgName").IsVisible = False
                    DG.Columns("Challanid").IsVisible = False

                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            DG.Columns("Penalty").HeaderText = "Fees"
                            DG.Columns("Penalty").IsVisible = True
                        Case Else
                            DG.Columns("Penalty").IsVisible = False
                    End Select

                    DG.Columns("Cheque Date").IsVisible = False
                    DG.Columns("challan_status_indic").IsVisible = False
                    DG.Columns("Record Flag").IsVisible = False
                    DG.Columns("TDSFileBookEntry").IsVisible = False
                End If
                ' These renames run outside the Count guard above, so they assume the bound
                ' columns exist.
                DG.Columns("SerialNumber").HeaderText = "Serial Number"
                DG.Columns("SectionCode").HeaderText = "Section Code"
                DG.Columns("TotalAmount").HeaderText = "Total Amount"
                ' Interest1 and Others1 may be absent from dt. The exception is swallowed, and
                ' because both renames share one Try, a missing Interest1 also leaves Others1
                ' unrenamed.
                Try
                    DG.Columns("Interest1").HeaderText = "Interest (Allocated)"
                    DG.Columns("Others1").HeaderText = "Others (Allocated)"
                Catch ex As Exception

                End Try

                ' Second pass: fills the Status column (index 0 when it was inserted). Only a "U"
                ' flag produces text, "UPDATE"; every other flag clears the cell.
                For i = 0 To DG.RowCount - 1
                    Select Case Trim(DG.Rows(i).Cells("Record Flag").Value).ToString()


                        Case "O"
                            DG.Rows(i).Cells(0).Value = ""
                        Case "A"
                            DG.Rows(i).Cells(0).Value = ""
                        Case "U"
                            DG.Rows(i).Cells(0).Value = "UPDATE"
                        Case "D"
                            DG.Rows(i).Cells(0).Value = ""
                        Case Else
                            DG.Rows(i).Cells(0).Value = ""
                    End Select

                Next

            ' Layout for the C3 challan grid. It sets width and alignment on more columns than
            ' DGChallan and does no row colouring.
            Case "DGChallanC3"

                Dim cstatusclmn As Telerik.WinControls.UI.GridViewTextBoxColumn
                DG.DataSource = dt
                If DG.Columns.Count > 0 Then
                    DG.Columns("OrgID").IsVisible = False
                    DG.Columns("Challanid").IsVisible = False

                    DG.Columns("SerialNumber").HeaderText = "Serial Number"

                    ' The year switch here only changes visibility; the Section Code header is set
                    ' the same way in both branches.
                    Select Case gCurrentFinyear
                        Case Is >= 2013

                            DG.Columns("SectionCode").HeaderText = "Section Code"
                            DG.Columns("SectionCode").IsVisible = False
                            DG.Columns("Cheque No").IsVisible = False

                        Case Else

                            DG.Columns("SectionCode").HeaderText = "Section Code"
                            DG.Columns("SectionCode").IsVisible = True
                            DG.Columns("Cheque No").IsVisible = True

                    End Select


                    ' Record Flag is hidden, but its values stay in the rows, so the label loop
                    ' below can still read it.
                    DG.Columns("Record Flag").Width = 50
                    DG.Columns("Record Flag").TextAlignment = ContentAlignment.MiddleCenter
                    DG.Columns("Record Flag").IsVisible = False

                    DG.Columns("SerialNumber").Width = 50
                    DG.Columns("SerialNumber").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("SectionCode").Width = 50
                    DG.Columns("SectionCode").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Cheque No").Width = 80
                    DG.Columns("Cheque No").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Challan No").Width = 70
                    DG.Columns("Challan No").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("BSR Code").Width = 70
                    DG.Columns("BSR Code").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Date of Deposit").Width = 80
                    DG.Columns("Date of Deposit").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Book Entry").Width = 70
                    DG.Columns("Book Entry").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Tax Actual Deposited").Width = 100
                    DG.Columns("Tax Actual Deposited").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Income Tax").Width = 100
                    DG.Columns("Income Tax").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Surcharge").Width = 100
                    DG.Columns("Surcharge").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("EducationCess + Shec").Width = 80
                    DG.Columns("EducationCess + Shec").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Interest").Width = 80
                    DG.Columns("Interest").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Others").Width = 80
                    DG.Columns("Others").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Penalty").Width = 80
                    DG.Columns("Penalty").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Total Amount").Width = 100
                    DG.Columns("Total Amount").TextAlignment = ContentAlignment.MiddleCenter

                    DG.Columns("Interest1").Width = 80
                    DG.Columns("Interest1").TextAlignment = ContentAlignment.MiddleCenter
                    DG.Columns("Interest1").HeaderText = "Interest (Allocated)"
                    DG.Columns("Others1").Width = 80
                    DG.Columns("Others1").TextAlignment = ContentAlignment.MiddleCenter
                    DG.Columns("Others1").HeaderText = "Others (Allocated)"

                    cstatusclmn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
                    cstatusclmn.HeaderText = "Status"
                    cstatusclmn.Width = 70
                    cstatusclmn.TextAlignment = ContentAlignment.MiddleCenter

                    ' Trace: 21 columns drop the first one and gain Status, staying at 21; 20
                    ' columns just gain Status at index 0.
                    If (DG.ColumnCount = 21) Then

                        DG.Columns.RemoveAt(0)
                    End If

                    If (DG.ColumnCount = 20) Then

                        DG.Columns.Insert(0, cstatusclmn)
                    End If

                    ' Only an "A" flag writes a label ("ADD") into the Status cell; O and all
                    ' other flags clear it.
                    For k = 0 To DG.RowCount - 1
                        Select Case Trim(DG.Rows(k).Cells("Record Flag").Value).ToString()


                            Case "O"
                                DG.Rows(k).Cells(0).Value = ""
                            Case "A"
                                DG.Rows(k).Cells(0).Value = "ADD"
                            Case Else
                                DG.Rows(k).Cells(0).Value = ""
                        End Select

                    Next

                    ' Penalty is hidden here in every year, unlike DGChallan, which shows it as
                    ' Fees from 2013.
                    DG.Columns("Penalty").IsVisible = False

                End If


            ' Deductee grid with a Select checkbox at index 0 and a Status text column at index 1.
            Case "DGDeducteeC3"

                DG.DataSource = dt

                DG.Columns("DeducteeID").IsVisible = False
                DG.Columns("Transactionid").IsVisible = False
                DG.Columns("PanRefNumber").IsVisible = False
                DG.Columns("DeducteeType").IsVisible = False
                DG.Columns("RecptType").IsVisible = False

                ' From 2013 onward six more detail columns are hidden; earlier years leave them
                ' visible.
                Select Case gCurrentFinyear
                    Case Is >= 2013

                        DG.Columns("Option1").IsVisible = False
                        DG.Columns("CertificateNo").IsVisible = False
                        DG.Columns("TDSDTAARate").IsVisible = False
                        DG.Columns("Natureofremittance").IsVisible = False
                        DG.Columns("UniAckNo").IsVisible = False
                        DG.Columns("CountryMade").IsVisible = False

                    Case Else


                End Select

                ' The checkbox column goes first and Status second, so row labels below are
                ' written to Cells(1).
                Dim txtClmns As Telerik.WinControls.UI.GridViewCheckBoxColumn
                txtClmns = New Telerik.WinControls.UI.GridViewCheckBoxColumn
                txtClmns.HeaderText = "Select"
                txtClmns.Width = 45

                Dim cstatusclmn As Telerik.WinControls.UI.GridViewTextBoxColumn
                cstatusclmn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
                cstatusclmn.HeaderText = "Status"
                cstatusclmn.Width = 60
                cstatusclmn.TextAlignment = ContentAlignment.MiddleCenter
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        ' Trace: 34 columns lose the first two, leaving 32, and then still receive
                        ' both inserted columns, ending at 34.
                        If (DG.ColumnCount = 34) Then
                            DG.Columns.RemoveAt(0)
                            DG.Columns.RemoveAt(0)
                        End If
                        If (DG.ColumnCount = 38) Then
                            DG.Columns.Insert(0, txtClmns)
                            DG.Columns.Insert(1, cstatusclmn)
                            sboolCheck = True
                        ' Each branch inserts Select and Status once, so for 2013 onward the
                        ' insert here happens whatever the count.
                        ElseIf (DG.ColumnCount = 39) Then
                            DG.Columns.Insert(0, txtClmns)
                            DG.Columns.Insert(1, cstatusclmn)
                            sboolCheck = True
                        Else
                            DG.Columns.Insert(0, txtClmns)
                            DG.Columns.Insert(1, cstatusclmn)
                            sboolCheck = True
                        End If

                    Case Else
                        ' Pre-2013 trace: 25 columns lose two and get both back (25); 23 columns
                        ' gain two (25). Other counts get neither column and sboolCheck is not
                        ' set.
                        If (DG.ColumnCount = 25) Then
                            DG.Columns.RemoveAt(0)
                            DG.Columns.RemoveAt(0)
                        End If

                        If (DG.ColumnCount = 23) Then

                            DG.Columns.Insert(0, txtClmns)
                            DG.Columns.Insert(1, cstatusclmn)
                            sboolCheck = True
                        End If
                End Select


                ' Subtraction binds tighter than `&`, so with 10 rows the text becomes "Total
                ' Records: 9".
                iTotalChallanDeductee = "Total Records: " & DG.RowCount - 1

                DG.Columns("TotalTaxDeducted").HeaderText = "Total Tax Deducted"
                DG.Columns("TotalTaxDeposited").HeaderText = "Total Tax Deposited"

                DG.Columns("Record Flag").Width = 50
                DG.Columns("Record Flag").TextAlignment = ContentAlignment.MiddleCenter
                DG.Columns("Record Flag").IsVisible = False
                ' A missing "Challan Seq.No." column is tolerated: the exception is swallowed and
                ' formatting continues.
                Try
                    DG.Columns("Challan Seq.No.").Width = 60
                    DG.Columns("Challan Seq.No.").TextAlignment = ContentAlignment.MiddleCenter
                Catch ex As Exception

                End Try
                DG.Columns("DD Record No").Width = 60
                DG.Columns("DD Record No").TextAlignment = ContentAlignment.MiddleCenter
                DG.Columns("Name").Width = 110
                DG.Columns("PAN").Width = 70
                ' A, U and D flags fill every cell of the row, including the Select and Status
                ' cells, with Goldenrod, GreenYellow or Azure, and write ADD, UPDATE or DELETE
                ' into Status (index 1). O and unknown flags only clear Status.
                For i = 0 To DG.RowCount - 1
                    Select Case Trim(DG.Rows(i).Cells("Record Flag").Value).ToString()
                        Case "O"
                            DG.Rows(i).Cells(1).Value = ""

                        Case "A"
                            For j = 0 To DG.ColumnCount - 1
                                DG.Rows(i).Cells(j).Style.BackColor = Color.Goldenrod
                                DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                DG.Rows(i).Cells(j).Style.CustomizeFill = True
                            Next
                            DG.Rows(i).Cells(1).Value = "ADD"

                        Case "U"
                            For j = 0 To DG.ColumnCount - 1
                                DG.Rows(i).Cells(j).Style.BackColor = Color.GreenYellow
                                DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                DG.Rows(i).Cells(j).Style.CustomizeFill = True
                            Next
                            DG.Rows(i).Cells(1).Value = "UPDATE"

                        Case "D"
                            For j = 0 To DG.ColumnCount - 1
                                DG.Rows(i).Cells(j).Style.BackColor = Color.Azure
                                DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                DG.Rows(i).Cells(j).Style.CustomizeFill = True
                            Next
                            DG.Rows(i).Cells(1).Value = "DELETE"
                        Case Else
                            DG.Rows(i).Cells(1).Value = ""
                    End Select


                Next

            ' PAN check grid. Name and PAN are read-only, and the Status column is appended at the
            ' end rather than the front.
            Case "DGDeducteePan"
                Dim cstatusclmn As Telerik.WinControls.UI.GridViewTextBoxColumn
                DG.DataSource = dt
                DG.Columns("DeducteeID").IsVisible = False
                DG.Columns("PanvalidFlag").IsVisible = False
                DG.Columns("PanCountUpdate").IsVisible = False
                DG.Columns("PANUpdateFlag").IsVisible = False

                DG.Columns("Name").Width = 170
                DG.Columns("PAN").Width = 90

                DG.Columns("Name").ReadOnly = True
                DG.Columns("PAN").ReadOnly = True

                cstatusclmn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
                cstatusclmn.HeaderText = "Status"
                cstatusclmn.Width = 70
                cstatusclmn.TextAlignment = ContentAlignment.MiddleCenter

                ' Trace: 7 columns drop the first one and then gain Status at index 6, ending at
                ' 7. With 6 columns Status lands at index 6, which is the last position.
                If (DG.ColumnCount = 7) Then

                    DG.Columns.RemoveAt(0)
                End If

                If (DG.ColumnCount = 6) Then

                    DG.Columns.Insert(6, cstatusclmn)
                End If

                ' When iLoad is True, the PAN colouring and the sort locks below are both skipped.
                If Not iLoad Then
                    For i = 0 To DG.RowCount - 1

                        ' PanvalidFlag is compared as text. "True" gives black text, "False" gives
                        ' a red fill with WhiteSmoke text, and any other value leaves the PAN cell
                        ' unstyled.
                        Select Case Trim(DG.Rows(i).Cells("PanvalidFlag").Value).ToString()
                            Case "True"
                                DG.Rows(i).Cells("Pan").Style.ForeColor = Color.Black
                                DG.Rows(i).Cells("Pan").Style.CustomizeFill = True
                            Case "False"
                                DG.Rows(i).Cells("Pan").Style.BackColor = Color.Red
                                DG.Rows(i).Cells("Pan").Style.ForeColor = Color.WhiteSmoke
                                DG.Rows(i).Cells("Pan").Style.CustomizeFill = True
                        End Select
                    Next

                    ' Sorting is turned off for PAN, Name and index 6, the Status column inserted
                    ' above.
                    DG.Columns("Pan").AllowSort = False
                    DG.Columns("Name").AllowSort = False
                    DG.Columns(6).AllowSort = False
                End If

            ' PAN correction grid. Besides Select and Status it adds a Correction Pan column, then
            ' fills PAN values from a per-row database lookup.
            Case "DGUpdatePanGrid"

                Dim cstatusclmn As Telerik.WinControls.UI.GridViewTextBoxColumn


                Dim TxtCorrPan As Telerik.WinControls.UI.GridViewTextBoxColumn
                TxtCorrPan = New Telerik.WinControls.UI.GridViewTextBoxColumn
                Dim txtClmns As Telerik.WinControls.UI.GridViewCheckBoxColumn
                DG.DataSource = dt

                DG.Columns("DeducteeID").IsVisible = False
                DG.Columns("PanRefNumber").IsVisible = False
                DG.Columns("PanUpdateFlag").IsVisible = False
                DG.Columns("SD_TDDetails").IsVisible = False
                DG.Columns("PanCountUpdate").IsVisible = False
                DG.Columns("FVUMode").IsVisible = False

                ' Three unbound columns are prepared here; all three are inserted only when the
                ' bound count is exactly 10.
                txtClmns = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
                txtClmns.HeaderText = "Select"
                txtClmns.Width = 45

                cstatusclmn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
                cstatusclmn.HeaderText = "Status"
                cstatusclmn.Width = 70
                cstatusclmn.TextAlignment = ContentAlignment.MiddleCenter

                TxtCorrPan.HeaderText = "Correction Pan"
                TxtCorrPan.Width = 100
                TxtCorrPan.TextAlignment = ContentAlignment.MiddleCenter

                If (DG.ColumnCount = 15) Then
                    DG.Columns.RemoveAt(0)
                    DG.Columns.RemoveAt(0)
                    DG.Columns.RemoveAt(0)
                End If

                ' Trace from 10 bound columns: Select goes to 0 and Status to 1, making 12.
                ' Correction Pan is then inserted at 12, which is the last position, leaving 13
                ' columns. Cells(12) below relies on this order.
                If (DG.ColumnCount = 10) Then
                    DG.Columns.Insert(0, txtClmns)
                    DG.Columns.Insert(1, cstatusclmn)
                    DG.Columns.Insert(12, TxtCorrPan)
                    sboolCheck = True
                End If

                ' Index 1 is the Status column when the inserts above ran.
                DG.Columns(1).TextAlignment = ContentAlignment.MiddleCenter
                DG.Columns("Record Flag").TextAlignment = ContentAlignment.MiddleCenter
                DG.Columns("Record Flag").IsVisible = False
                DG.Columns("Challan No / SD Record No").TextAlignment = ContentAlignment.MiddleCenter


                DG.Columns("Name").ReadOnly = True
                DG.Columns("Submitted Pan").ReadOnly = True
                DG.Columns(1).Width = 70


                ' One query and one reader per grid row, so the number of database round trips
                ' equals the row count.
                For k = 0 To DG.RowCount - 1
                    Dim strPanupdated As String = ""
                    ' An SD_TDDetails value of "TD" joins DeducteeTransactionsRevised on
                    ' Deducteeid. Any other value joins EmployeesalaryDetailsRevised on empid.
                    ' Both return the master PAN and the revised PAN.
                    If ((DG.Rows(k).Cells("SD_TDDetails").Value).ToString.ToUpper = "TD") Then

                        strPanupdated = "SELECT  DM.PAN as [Old Pan] , DMR.PanNoRv as [Correction Pan] from DeducteeMasterRevised  DM "
                        strPanupdated = strPanupdated & " inner join DeducteeTransactionsRevised DMR on DMR.Deducteeid=DM.DeducteeID "
                        ' Single quotes in the org and deductee IDs are doubled inside the quoted
                        ' literals. RevisedQtr is appended without quotes as a numeric value.
                        strPanupdated = strPanupdated & " where DM.Orgid = '" & My.Settings.gCurrentOrgID.ToString().Replace("'", "''") & "' "
                        strPanupdated = strPanupdated & " and DM.Deducteeid='" & (DG.Rows(k).Cells("DeducteeID").Value).ToString().Replace("'", "''") & "'  "
                        strPanupdated = strPanupdated & " and DM.Quarter=" & RevisedQtr & "  "

                    Else


                        strPanupdated = "SELECT  DM.PAN as [Old Pan] , DMR.PanNoRv as [Correction Pan] from DeducteeMasterRevised  DM "
                        strPanupdated = strPanupdated & " inner join EmployeesalaryDetailsRevised DMR on DMR.empid=DM.DeducteeID "
                        strPanupdated = strPanupdated & " where DM.Orgid = '" & My.Settings.gCurrentOrgID.ToString().Replace("'", "''") & "' "
                        strPanupdated = strPanupdated & " and DM.Deducteeid='" & (DG.Rows(k).Cells("DeducteeID").Value).ToString().Replace("'", "''") & "'  "
                        strPanupdated = strPanupdated & " and DM.Quarter=" & RevisedQtr & "  "

                    End If

                    Dim OldPan As String = ""
                    Dim CorrPan As String = ""

                    ' Read moves to the first result row; only that row is used even if the join
                    ' returns more.
                    Dim odtreader As OleDb.OleDbDataReader = DataAccessLayer.ClsDLDataManager.getDataReader(strPanupdated)
                    odtreader.Read()
                    If (odtreader.HasRows) Then
                        OldPan = odtreader.Item(0).ToString()
                        CorrPan = odtreader.Item(1).ToString()


                        ' With flag PU the row shows the old PAN, puts the revised PAN into
                        ' Correction Pan (index 12), writes "U" into index 5 and labels Status
                        ' "UPDATE". Otherwise Record Flag is reset to "O" and Status is cleared.
                        If ((DG.Rows(k).Cells("PanUpdateFlag").Value).ToString = "PU") Then
                            DG.Rows(k).Cells("Submitted Pan").Value = OldPan
                            DG.Rows(k).Cells(12).Value = CorrPan
                            DG.Rows(k).Cells(5).Value = "U"
                            DG.Rows(k).Cells(1).Value = "UPDATE"
                        Else
                            DG.Rows(k).Cells("Submitted Pan").Value = OldPan
                            DG.Rows(k).Cells("Record Flag").Value = "O"
                            DG.Rows(k).Cells(1).Value = ""
                        End If
                    End If
                    ' The reader is closed on every iteration. A row with no match keeps its bound
                    ' values and gets no status text.
                    odtreader.Close()

                Next

                ' Colouring here follows PanUpdateFlag, not Record Flag. A, U and D colour the
                ' whole row as in the other grids, PU uses the same GreenYellow as U, and O gets
                ' no fill.
                For i = 0 To DG.RowCount - 1
                    Select Case (DG.Rows(i).Cells("PanUpdateFlag").Value).ToString
                        Case "O"

                        Case "A"
                            For j = 0 To DG.ColumnCount - 1
                                DG.Rows(i).Cells(j).Style.BackColor = Color.Goldenrod
                                DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                DG.Rows(i).Cells(j).Style.CustomizeFill = True
                            Next

                        Case "U"
                            For j = 0 To DG.ColumnCount - 1
                                DG.Rows(i).Cells(j).Style.BackColor = Color.GreenYellow
                                DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                DG.Rows(i).Cells(j).Style.CustomizeFill = True
                            Next
                        Case "D"
                            For j = 0 To DG.ColumnCount - 1
                                DG.Rows(i).Cells(j).Style.BackColor = Color.Azure
                                DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                DG.Rows(i).Cells(j).Style.CustomizeFill = True
                            Next

                        Case "PU"
                            For j = 0 To DG.ColumnCount - 1
                                DG.Rows(i).Cells(j).Style.BackColor = Color.GreenYellow
                                DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                DG.Rows(i).Cells(j).Style.CustomizeFill = True
                            Next
                        Case Else
                    End Select
                    ' A PanCountUpdate above 1 additionally marks the Submitted Pan cell
                    ' Chocolate, on top of any row colour.
                    If (DG.Rows(i).Cells("PanCountUpdate").Value > 1) Then

                        DG.Rows(i).Cells("Submitted Pan").Style.BackColor = Color.Chocolate
                        DG.Rows(i).Cells("Submitted Pan").Style.ForeColor = Color.Black
                    End If

                Next
                ' The whole grid becomes read-only at the end, which also covers the inserted
                ' Select checkboxes.
                DG.ReadOnly = True
            ' Salary summary grid with a Status column at index 0 and full-row colouring by Record
            ' Flag.
            Case "DgvEmpSalary"
                DG.DataSource = dt

                DG.Columns("Record Flag").Width = 50
                DG.Columns("Record Flag").TextAlignment = ContentAlignment.MiddleCenter
                DG.Columns("Record Flag").IsVisible = False
                DG.Columns("Name").Width = 150

                DG.Columns("PAN").Width = 85
                DG.Columns("PAN").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("Total Salary").Width = 95
                ' Amount columns are right-aligned so their figures line up; all of them, plus
                ' Name and PAN, have sorting turned off below.
                DG.Columns("Total Salary").TextAlignment = ContentAlignment.MiddleRight

                DG.Columns("Total Taxable Income").Width = 95
                DG.Columns("Total Taxable Income").TextAlignment = ContentAlignment.MiddleRight

                DG.Columns("Total Tax").Width = 95
                DG.Columns("Total Tax").TextAlignment = ContentAlignment.MiddleRight

                DG.Columns("Net Tax Payable").Width = 95
                DG.Columns("Net Tax Payable").TextAlignment = ContentAlignment.MiddleRight

                DG.Columns("Tax Deducted").Width = 95
                DG.Columns("Tax Deducted").TextAlignment = ContentAlignment.MiddleRight

                DG.Columns("Payable/Refund").Width = 95
                DG.Columns("Payable/Refund").TextAlignment = ContentAlignment.MiddleRight
                DG.Columns("Name").AllowSort = False
                DG.Columns("PAN").AllowSort = False
                DG.Columns("Total Salary").AllowSort = False
                DG.Columns("Total Taxable Income").AllowSort = False
                DG.Columns("Total Tax").AllowSort = False
                DG.Columns("Net Tax Payable").AllowSort = False
                DG.Columns("Tax Deducted").AllowSort = False
                DG.Columns("Payable/Refund").AllowSort = False

                ' Empid and Salaryid are hidden inside this guard, yet the lookups above already
                ' assume the columns exist.
                If DG.ColumnCount > 0 Then
                    DG.Columns("Empid").IsVisible = False
                    DG.Columns("Salaryid").IsVisible = False
                End If


                Dim cstatusclmn As Telerik.WinControls.UI.GridViewTextBoxColumn
                cstatusclmn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
                cstatusclmn.HeaderText = "Status"
                cstatusclmn.Width = 70
                cstatusclmn.TextAlignment = ContentAlignment.MiddleCenter
                ' Trace: 12 columns drop the first one and gain Status (12); 11 columns just gain
                ' Status at index 0.
                If (DG.ColumnCount = 12) Then

                    DG.Columns.RemoveAt(0)
                End If

                If (DG.ColumnCount = 11) Then

                    DG.Columns.Insert(0, cstatusclmn)
                End If

                ' A flags fill the row Goldenrod and write "ADD", D flags fill it Azure and write
                ' "DELETE", and O or other flags only clear Status.
                For i = 0 To DG.RowCount - 1

                    Select Case Trim(DG.Rows(i).Cells("Record Flag").Value).ToString()
                        Case "O"
                            DG.Rows(i).Cells(0).Value = ""
                        Case "A"
                            For j = 0 To DG.ColumnCount - 1
                                DG.Rows(i).Cells(j).Style.BackColor = Color.Goldenrod
                                DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                DG.Rows(i).Cells(j).Style.CustomizeFill = True
                            Next
                            DG.Rows(i).Cells(0).Value = "ADD"
                        ' "U" rows get the GreenYellow fill and the "UPDATE" label.
                        Case "U"
                            For j = 0 To DG.ColumnCount - 1
                                DG.Rows(i).Cells(j).Style.BackColor = Color.GreenYellow
                                DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                DG.Rows(i).Cells(j).Style.CustomizeFill = True
                            Next
                            DG.Rows(i).Cells(0).Value = "UPDATE"
                        Case "D"
                            For j = 0 To DG.ColumnCount - 1
                                DG.Rows(i).Cells(j).Style.BackColor = Color.Azure
                                DG.Rows(i).Cells(j).Style.ForeColor = Color.Black
                                DG.Rows(i).Cells(j).Style.CustomizeFill = True
                            Next
                            DG.Rows(i).Cells(0).Value = "DELETE"
                        Case Else
                            DG.Rows(i).Cells(0).Value = ""

                    End Select
                Next

            ' Bulk deductee grid. It inserts only a Select checkbox column and ticks it from
            ' BulkUpdFlag.
            Case "DgvBulk"

                Dim txtClmns As Telerik.WinControls.UI.GridViewCheckBoxColumn
                DG.DataSource = dt
                DG.Columns("DeducteeID").IsVisible = False
                DG.Columns("Transactionid").IsVisible = False
                DG.Columns("PanRefNumber").IsVisible = False
                DG.Columns("DeducteeType").IsVisible = False
                DG.Columns("RecptType").IsVisible = False
                DG.Columns("BulkUpdFlag").IsVisible = False

                Select Case gCurrentFinyear
                    Case Is >= 2013
                        DG.Columns("Option1").IsVisible = False
                    Case Else


                End Select

                txtClmns = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
                txtClmns.HeaderText = "Select"
                txtClmns.Width = 45

                ' From 2013 on: 27 columns lose two, leaving 25, then gain Select (26); 25 columns
                ' gain Select (26). Before 2013 the same steps run from 26 to 24 and then 25.
                ' Other counts get no checkbox column.
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        If (DG.ColumnCount = 27) Then

                            DG.Columns.RemoveAt(0)
                            DG.Columns.RemoveAt(0)
                        End If
                        If (DG.ColumnCount = 25) Then

                            DG.Columns.Insert(0, txtClmns)
                            sboolCheck = True
                        End If


                    Case Else
                        If (DG.ColumnCount = 26) Then

                            DG.Columns.RemoveAt(0)
                            DG.Columns.RemoveAt(0)
                        End If
                        If (DG.ColumnCount = 24) Then

                            DG.Columns.Insert(0, txtClmns)
                            sboolCheck = True
                        End If
                End Select

                ' Here the full row count is used, so 10 rows give "Total Records: 10".
                iTotalChallanDeductee = "Total Records: " & DG.RowCount

                DG.Columns("TotalTaxDeducted").HeaderText = "Total Tax Deducted"
                DG.Columns("TotalTaxDeposited").HeaderText = "Total Tax Deposited"

                DG.Columns("Record Flag").Width = 50
                DG.Columns("Record Flag").TextAlignment = ContentAlignment.MiddleCenter
                DG.Columns("Record Flag").IsVisible = False

                DG.Columns("Challan SrNo").Width = 50
                DG.Columns("Challan SrNo").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("DD Record No").Width = 60
                DG.Columns("DD Record No").TextAlignment = ContentAlignment.MiddleCenter


                DG.Columns("Name").Width = 200

                DG.Columns("PAN").Width = 80
                DG.Columns("PAN").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("Section Code").Width = 50
                DG.Columns("Section Code").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("Reason for lower").Width = 60
                DG.Columns("Reason for lower").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("Book Entry").Width = 40
                DG.Columns("Date of Payment").Width = 70
                DG.Columns("Date of Deduction").Width = 70
                DG.Columns("Rate").Width = 60
                DG.Columns("Rate").TextAlignment = ContentAlignment.MiddleCenter
                DG.Columns("Education Cess").Width = 75
                DG.Columns("Shec").Width = 65
                DG.Columns("Surcharge").Width = 75

                ' A BulkUpdFlag of 1 ticks the checkbox in column 0; every other value leaves it
                ' unticked. The value goes through CInt, so it must be numeric text or a number.
                For i = 0 To DG.RowCount - 1
                    Select Case CInt(DG.Rows(i).Cells("BulkUpdFlag").Value)
                        Case 1
                            DG.Rows(i).Cells(0).Value = True
                        Case Else
                            DG.Rows(i).Cells(0).Value = False
                    End Select
                Next

            ' Challan selection grid. It has a Select checkbox at index 0 whose state comes from
            ' CHBulkUpdFlag.
            Case "DgvChSelect"

                DG.DataSource = dt
                DG.Columns("OrgId").IsVisible = False

                DG.Columns("Challanid").IsVisible = False
                DG.Columns("ChBulkUpdFlag").IsVisible = False

                DG.Columns("SerialNumber").Width = 60
                DG.Columns("SerialNumber").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("SectionCode").Width = 60
                DG.Columns("SectionCode").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("Cheque No").Width = 90
                DG.Columns("Cheque No").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("Challan No").Width = 90
                DG.Columns("Challan No").TextAlignment = ContentAlignment.MiddleCenter

                DG.Columns("Book Entry").Width = 45

                DG.Columns("BSR Code").Width = 65
                DG.Columns("Date of Deposit").Width = 70

                DG.Columns("EducationCess + SHEC").Width = 75
                DG.Columns("Surcharge").Width = 75

                Dim txtClmns As Telerik.WinControls.UI.GridViewCheckBoxColumn

                txtClmns = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
                txtClmns.HeaderText = "Select"
                txtClmns.Width = 45

                Select Case gCurrentFinyear
                    Case Is >= 2013

                        DG.Columns("SectionCode").IsVisible = False
                        DG.Columns("Cheque No").IsVisible = False
                    Case Else
                        DG.Columns("SectionCode").IsVisible = True
                        DG.Columns("Cheque No").IsVisible = True

                End Select


                ' Trace: 21 columns drop the first one and gain Select (21); 20 columns just gain
                ' Select at index 0.
                If (DG.ColumnCount = 21) Then

                    DG.Columns.RemoveAt(0)
                End If

                If (DG.ColumnCount = 20) Then

                    DG.Columns.Insert(0, txtClmns)
                End If


                ' As in DGChallan, Penalty is shown with the header "Fees" from 2013 and hidden
                ' before.
                If DG.Columns.Count > 0 Then
                    DG.Columns("OrgID").IsVisible = False

                    DG.Columns("Challanid").IsVisible = False


                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            DG.Columns("Penalty").HeaderText = "Fees"
                            DG.Columns("Penalty").IsVisible = True
                        Case Else
                            DG.Columns("Penalty").IsVisible = False
                    End Select


                End If
                DG.Columns("SerialNumber").HeaderText = "Serial Number"
                DG.Columns("SectionCode").HeaderText = "Section Code"
                ' Missing Interest1/Others1 columns are tolerated the same way as in DGChallan: a
                ' missing Interest1 also skips Others1.
                Try
                    DG.Columns("Interest1").HeaderText = "Interest (Allocated)"
                    DG.Columns("Others1").HeaderText = "Others (Allocated)"
                Catch ex As Exception

                End Try
                ' A CHBulkUpdFlag of 1 ticks the checkbox, anything else unticks it. Each checkbox
                ' cell is then set editable so the user can change the selection.
                For i = 0 To DG.RowCount - 1
                    Dim getInt As Integer = CInt(DG.Rows(i).Cells("CHBulkUpdFlag").Value)
                    Select Case getInt
                        Case 1
                            DG.Rows(i).Cells(0).Value = True
                        Case Else
                            DG.Rows(i).Cells(0).Value = False
                    End Select
                    DG.Rows(i).Cells(0).ReadOnly = False
                Next


        End Select


    End Sub


End Module
