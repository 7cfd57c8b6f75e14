' Loads the deposited-challan rows for the current organisation, form code, quarter and financial
' year into DGChallanC3, optionally narrowed by the search box to one challan or cheque number, or
' to the challan ids passed in. The query text is built in the shared sSql field, fetched through
' getTable into the shared dt table, and bound to the grid by DataGridFormat. When the grid ends
' up empty, the deductee grid and both edit groups are cleared or disabled. The 27EQ-specific
' controls are then shown or hidden according to form code and year. With text comparison, string
' tests here ignore case, so a form code of "27eq" also matches "27EQ".
Option Compare Text

Imports Telerik.WinControls
Imports LicenseModule
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' When sChID is not empty, every query branch adds a Challanid filter built from it and sets
    ''' sFSelDD to "Transaction". When it is empty, the challans are filtered only by organisation,
    ''' form, quarter and year.
    ''' </summary>
    Friend Sub FillChallanGrid(Optional ByVal sChID As String = "")
        SortBy = "ChallanSerialRevised.SerialNumber"
        ' Unbinding first means that when no rows come back, the grid stays empty and the
        ' empty-grid reset below runs.
        DGChallanC3.DataSource = Nothing
        ' The search text is used only when it is not empty. Index 1 matches it against the
        ' challan number and index 2 against the cheque number; any other index builds no new
        ' query in this block.
        If Len(txtSearch.Text) > 0 Then

            Select Case cmbSearch.SelectedIndex
                Case 1                          'Challan No.
                    sSql = "Select * From ("
                    sSql = sSql & " SELECT org.OrgId , het.Challanid , het.Recordflag  as [Record Flag] , "
                    sSql = sSql & " ChallanSerialRevised.SerialNumber, het.SectionCode,Het.ChequeNo as [Cheque No], "
                    sSql = sSql & " het.ChallanNo AS [Challan No], "
                    sSql = sSql & " het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], "
                    sSql = sSql & " het.BookEntry as [Book Entry],het.TaxActuallyDeposited AS [Tax Actual Deposited] ,"
                    sSql = sSql & " het.IncomeTax AS [Income Tax], het.Surcharge, "
                    ' The two cess amounts are shown as one whole-number column. For example, 12.4
                    ' + 6.3 = 18.7 is shown as 19.
                    sSql = sSql & " Round((het.EducationCess + het.SHEC),0) as [EducationCess + SHEC], "
                    sSql = sSql & " het.Interest, het.Others, "
                    sSql = sSql & " het.Penalty, het.TotalAmount as [Total Amount], "
                    ' A missing Interest1 or Others1 value is returned as 0, so the grid never
                    ' shows a blank in these two columns.
                    sSql = sSql & " isnull(het.Interest1,0) as Interest1, "
                    sSql = sSql & " isnull(het.Others1,0) as Others1 "
                    sSql = sSql & " FROM OrganizationMaster AS org INNER JOIN headentrytaxdepositRevised AS het ON org.OrgId = het.Orgid "
                    sSql = sSql & " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
                    sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
                    sSql = sSql & " and het.FormCode = '" & StrCmbFormCode & "' "
                    sSql = sSql & " and het.CH_Qtr = " & RevisedQtr & " "
                    sSql = sSql & " and het.FinYear = " & gCurrentFinyear & " "
                    ' Each single quote in the search text is doubled so it stays inside the SQL
                    ' literal. For example, AB'12 is sent as 'AB''12'.
                    sSql = sSql & " and het.ChallanNo = '" & txtSearch.Text.Replace("'", "''") & "'  "
                    If sChID <> "" Then
                        sSql = sSql & " and het.Challanid in(" & sChID & " A)  "
                        sFSelDD = "Transaction"
                    End If
                    ' The inner select is wrapped as derived table B so the outer ORDER BY can
                    ' sort on the plain SerialNumber column.
                    sSql = sSql & " ) B  order by SerialNumber "

                Case 2                      'Cheque No.
                    sSql = "Select * From ("
                    sSql = sSql & " SELECT org.OrgId , het.Challanid , het.Recordflag  as [Record Flag] , "
                    sSql = sSql & " ChallanSerialRevised.SerialNumber, het.SectionCode,Het.ChequeNo as [Cheque No], "
                    sSql = sSql & " het.ChallanNo AS [Challan No], "
                    sSql = sSql & " het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], "
                    sSql = sSql & " het.BookEntry as [Book Entry],het.TaxActuallyDeposited AS [Tax Actual Deposited] ,"
                    sSql = sSql & " het.IncomeTax AS [Income Tax], het.Surcharge, "
                    sSql = sSql & " Round((het.EducationCess + het.SHEC),0) as [EducationCess + SHEC], "
                    sSql = sSql & " het.Interest, het.Others, "
                    sSql = sSql & " het.Penalty, het.TotalAmount  as [Total Amount], "
                    sSql = sSql & " isnull(het.Interest1,0) as Interest1, "
                    sSql = sSql & " isnull(het.Others1,0) as Others1 "
                    sSql = sSql & " FROM (OrganizationMaster AS org INNER JOIN headentrytaxdepositRevised AS het ON org.OrgId = het.Orgid) "
                    sSql = sSql & " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
                    sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
                    sSql = sSql & " and het.FormCode = '" & StrCmbFormCode & "' "
                    sSql = sSql & " and het.CH_Qtr = " & RevisedQtr & " "
                    ' The cheque branch uses the same column list and filters as the challan
                    ' branch; only the compared column differs.
                    sSql = sSql & " and het.FinYear = " & gCurrentFinyear & " and het.ChequeNo = '" & txtSearch.Text.Replace("'", "''") & "'  "
                    If sChID <> "" Then
                        sSql = sSql & " and het.Challanid in(" & sChID & " A)  "
                        sFSelDD = "Transaction"
                    End If
                    sSql = sSql & " ) B order by SerialNumber "
            End Select
        Else
            ' With no search text, this query returns every challan for the organisation, form
            ' code, quarter and year, in serial-number order.
            sSql = "Select * From ("
            sSql = sSql & " SELECT org.OrgId , het.Challanid , het.Recordflag  as [Record Flag] , "
            sSql = sSql & " ChallanSerialRevised.SerialNumber, het.SectionCode, "
            sSql = sSql & " Het.ChequeNo as [Cheque No], het.ChallanNo AS [Challan No], "
            sSql = sSql & " het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], "
            sSql = sSql & " het.BookEntry as [Book Entry],het.TaxActuallyDeposited AS [Tax Actual Deposited] ,"
            sSql = sSql & " het.IncomeTax AS [Income Tax], het.Surcharge, "
            sSql = sSql & " Round((het.EducationCess + het.SHEC),0) as [EducationCess + SHEC], "
            sSql = sSql & " het.Interest, het.Others, "
            sSql = sSql & " het.Penalty, het.TotalAmount  as [Total Amount] , "
            sSql = sSql & " isnull(het.Interest1,0) as Interest1, "
            sSql = sSql & " isnull(het.Others1,0) as Others1 "
            sSql = sSql & " FROM (OrganizationMaster AS org INNER JOIN headentrytaxdepositRevised AS het ON org.OrgId = het.Orgid) "
            sSql = sSql & " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
            sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
            sSql = sSql & " and het.FormCode = '" & StrCmbFormCode & "' "
            sSql = sSql & " and het.CH_Qtr = " & RevisedQtr & " "
            sSql = sSql & " and het.FinYear = " & gCurrentFinyear & "  "
            If sChID <> "" Then
                sSql = sSql & " and het.Challanid in(" & sChID & " A)  "
                sFSelDD = "Transaction"
            End If
            sSql = sSql & " ) B order by SerialNumber "

        End If
        dt = Nothing
        dt = getTable(sSql, True, False)
        Try


            If dt.Rows.Count > 0 Then
                ' Only for financial years before 2013 is each row's section code passed, with its
                ' challan id, to SetSectionCodeRevised, one row at a time. From 2013 onward the
                ' rows are bound unchanged.
                Select Case gCurrentFinyear
                    Case Is < 2013
                        For i As Integer = 0 To dt.Rows.Count - 1
                            SetSectionCodeRevised(dt.Rows(i).Item("sectioncode").ToString(), dt.Rows(i).Item("challanid").ToString())
                        Next i
                    Case Else
                        'do nothing
                End Select

                DataGridFormat(DGChallanC3, dt, False)
                ' This resets the current-row index to the first challan after rebinding.
                iRow = 0
            Else
            End If
            ' After an empty result, the first column is removed if one exists. The deductee grid
            ' is then unbound, GroupBox2 is disabled, GroupBox1 is cleared and disabled, the PAN
            ' label is blanked and bfill is set to False, so no stale deductee data stays
            ' editable.
            If DGChallanC3.RowCount = 0 Then
                If DGChallanC3.Columns.Count > 0 Then
                    DGChallanC3.Columns.RemoveAt(0)
                End If
                DGDeducteeC3.DataSource = Nothing
                Call Desablecontrol(GroupBox2)
                btnModify.Visible = True
                Call Clearcontrol(GroupBox1)
                lbPan.Text = ""
                bfill = False
                Call Desablecontrol(GroupBox1)
            End If
            ' The two labels and both TDS-liability checkboxes are shown only for form 27EQ from
            ' financial year 2020 onward. Even then the checkboxes stay disabled, and
            ' cmbPermanentestablishment is disabled in both branches.
            If StrCmbFormCode = "27EQ" And gCurrentFinyear >= 2020 Then
                RadLabel29.Visible = True
                RadLabel30.Visible = True
                cmbPermanentestablishment.Enabled = False
                chkIsTDSliable27EQ.Visible = True
                chkIsTDSliable27EQSubmitted.Visible = True
                chkIsTDSliable27EQ.Enabled = False
                chkIsTDSliable27EQSubmitted.Enabled = False
            Else
                RadLabel29.Visible = False
                RadLabel30.Visible = False
                cmbPermanentestablishment.Enabled = False
                chkIsTDSliable27EQ.Visible = False
                chkIsTDSliable27EQSubmitted.Visible = False
                chkIsTDSliable27EQ.Enabled = False
                chkIsTDSliable27EQSubmitted.Enabled = False
            End If
        Catch ex As Exception
            ' Failures while formatting the grid or resetting controls are reported in a message
            ' box instead of being raised to the caller.
            ShowMessage(ex.Message, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

End Class
