' Builds and fills the import grid for salary or allowance rows held in the DSOrg data set, and
' links imported rows to deductee records. loadOrganisationSalaryGrid2018 resets the grid, adds
' the columns chosen by sImpType and roundoffsalflag, sets each column's Name to its FieldName,
' zero-fills blank salary cells and then binds dgv to DSOrg. The deductee methods share one rule
' keyed on gCurrentFormCode: for "24Q" they take deductee types 0 and 2, otherwise types 0 and 1.
' The parameterless fillDeducteeCode writes DeducteeCode and DeducteeID back into table 0 of
' DSOrg, using the table that GetDeducteeDetails returns. Option Compare Text makes every string =
' and <> here, including Select Case on sImpType, case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Telerik.WinControls
Imports DataAccessLayer

Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds dgv from scratch on each call, so columns from an earlier import type never survive
    ''' into the next one.
    ''' </summary>
    Private Sub loadOrganisationSalaryGrid2018()
        Dim orgId As String = ""
        ' The grid is cleared and unbound before any column is added, so stale columns and rows
        ' cannot mix with the new layout. The error list is emptied at the same time.
        Label4.Text = ""
        dgv.Columns.Clear()
        dgv.DataSource = Nothing
        dgvErrorList.Rows.Clear()
        ' Sr.No. is always column 0 and has an empty field name. The rename loop below starts at
        ' index 1 so that this column keeps its own name.
        dgv.Columns.Add(CreateTextColumn("Sr.No.", "", 5, GetType(String), True, 70, "", False, True))

        Label4.Text = "Import Data"
        ' Any sImpType other than the two cases leaves only Sr.No. and the label "Import Data".
        ' DataMember is then never set further down.
        Select Case sImpType
            Case "SALARY"
                Label4.Text = "Import Salary Data"
                dgv.Columns.Add(CreateTextColumn("EMP CODE", "EMP CODE", 40, GetType(String), False, -1, "", False, True))

                ' The PAN pattern is anchored at both ends and needs five letters, four digits and
                ' one letter, in either case. For example, "ABCDE1234F" or "abcde1234f" fits,
                ' while "ABCD1234F" does not.
                dgv.Columns.Add(CreateTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                If roundoffsalflag = False Then
                    ' The amount pattern takes digits with an optional point and one or two
                    ' decimals, such as 1500 or 1500.5. Unlike the PAN pattern, it is anchored
                    ' only at the start.
                    dgv.Columns.Add(CreateNumColumn("335", "335", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("336", "336", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("337", "337", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("347", "347", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    ' The header text records the formula in terms of the other columns: for
                    ' example, 335=100, 336=50, 337=0 and 347=20 give 130. Nothing in this method
                    ' computes or checks that value.
                    dgv.Columns.Add(CreateNumColumn("338=(335+336+337-347)", "338=(335+336+337-347)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("339", "339", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("340=(338+339)", "340=(338+339)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("348", "348", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("349", "349", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("350", "350", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("351=(338+339-(348+349+350))", "351=(338+339-(348+349+350))", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("352", "352", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("354", "354", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("355=(351+352+354)", "355=(351+352+354)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("356", "356", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("365", "365", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("366=(356+365)", "366=(356+365)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("367=(355-366)", "367=(355-366)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("368", "368", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("369", "369", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("370", "370", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("371", "371", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("372", "72", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("373=(368+370+371-(369+372))", "373=(368+370+371-(369+372))", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("374", "374", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("375", "375", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("376=(374+375)", "376=(374+375)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("377=(373-376)", "377=(373-376)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                Else
                    ' These are the same column headers in the same order as the branch above, but
                    ' each column passes "float" in place of the decimal pattern.
                    dgv.Columns.Add(CreateNumColumn("335", "335", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("336", "336", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("337", "337", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("347", "347", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("338=(335+336+337-347)", "338=(335+336+337-347)", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("339", "339", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("340=(338+339)", "340=(338+339)", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("348", "348", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("349", "349", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("350", "350", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("351=(338+339-(348+349+350))", "351=(338+339-(348+349+350))", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("352", "352", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("354", "354", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("355=(351+352+354)", "355=(351+352+354)", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("356", "356", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("365", "365", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("366=(356+365)", "366=(356+365)", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("367=(355-366)", "367=(355-366)", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("368", "368", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("369", "369", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("370", "370", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("371", "371", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("372", "72", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("373=(368+370+371-(369+372))", "373=(368+370+371-(369+372))", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("374", "374", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("375", "375", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("376=(374+375)", "376=(374+375)", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("377=(373-376)", "377=(373-376)", 14, GetType(String), False, -1, "float", True, True))

                End If
                ' Column 378 is added after either branch as a text column with no pattern, so it
                ' is the last salary column.
                dgv.Columns.Add(CreateTextColumn("378", "378", 14, GetType(String), False, -1, "", True, True))


            Case "ALLOWANCES"
                Label4.Text = "Import Allowance Data"
                ' Allowance rows are identified by a serial number and a PAN using the same
                ' pattern, followed by two free-text columns and one amount column.
                dgv.Columns.Add(CreateTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(CreateTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(CreateTextColumn("Exempt section", "Exempt section", 200, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(CreateTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(CreateNumColumn("AMOUNT 347", "AMOUNT 347", 14, GetType(String), False, -1, "float", True, True))

        End Select

        Dim i As Integer
        ' Each column's Name is set to its FieldName, so later code can find a column by the same
        ' string it binds to.
        For i = 1 To dgv.Columns.Count - 1
            dgv.Columns(i).Name = dgv.Columns(i).FieldName
        Next

        Select Case sImpType
            Case "SALARY"
                If DSOrg.Tables("SALARY").Rows.Count > 0 Then
                    For i = 0 To DSOrg.Tables("SALARY").Rows.Count - 1
                        Dim j, iFromMonth, iToMonth As Integer
                        ' Both bounds are fixed at 30, so the loop visits positions 2 through 30,
                        ' which is 29 cells per row. The SALARY table must therefore have at least
                        ' 31 columns, or Item(j) throws.
                        iFromMonth = 30
                        iToMonth = iFromMonth
                        For j = 2 To iToMonth
                            ' "Or" evaluates both tests. This is harmless here because
                            ' Convert.ToString of DBNull gives "". Both null and empty cells
                            ' become 0.
                            If IsDBNull(DSOrg.Tables("SALARY").Rows(i).Item(j)) = True Or Convert.ToString(DSOrg.Tables("SALARY").Rows(i).Item(j)) = "" Then
                                DSOrg.Tables("SALARY").Rows(i).Item(j) = 0
                            End If
                        Next

                    Next
                End If
            Case Else

        End Select
        ' With auto-generation off, only the columns built above appear, each bound to DSOrg by
        ' its FieldName.
        dgv.AutoGenerateColumns = False
        ' Binding to the whole data set needs DataMember to pick the table. Its name matches
        ' sImpType for both known cases.
        dgv.DataSource = DSOrg
        Select Case sImpType
            Case "SALARY"
                dgv.DataMember = "SALARY"
            Case "ALLOWANCES"
                dgv.DataMember = "ALLOWANCES"

        End Select


        Exit Sub
    End Sub

    ''' <summary>
    ''' Fills a grid combo column with the deductee codes of one organisation, limited to the types
    ''' allowed for the current form.
    ''' </summary>
    Private Sub fillDeducteeCode(ByVal orgId As String, ByRef cmbbox As Telerik.WinControls.UI.GridViewComboBoxColumn)


        Dim ds As DataTable
        If gCurrentFormCode <> "24Q" Then

            ' The union adds one blank code, since UNION removes duplicates, which gives the user
            ' an empty choice. The blank row only appears if DeducteeMaster holds at least one row
            ' of any organisation. Single quotes in orgId are doubled before it is placed in the
            ' SQL.
            ds = ClsDLDataManager.getTable("Select '' As DeducteeCode From DeducteeMaster UNION Select DeducteeCode from DeducteeMaster where OrgID='" + Replace(orgId, "'", "''") + "' and deducteetype in (0,1)", True, False)


        Else

            ds = ClsDLDataManager.getTable("Select '' As DeducteeCode From DeducteeMaster UNION Select DeducteeCode from DeducteeMaster where OrgID='" + Replace(orgId, "'", "''") + "' and deducteetype in (0,2)", True, False)
        End If
        ' The codes act as both the display text and the stored value of the column.
        cmbbox.DataSource = ds
        cmbbox.DisplayMember = "DeducteeCode"
        cmbbox.ValueMember = "DeducteeCode"

    End Sub
    ''' <summary>
    ''' Matches each imported row in table 0 to a deductee and copies that deductee's code and ID
    ''' into the row. Any exception stops the loop silently, which leaves rows already processed
    ''' updated and the rest untouched.
    ''' </summary>
    Private Sub fillDeducteeCode()

        Try
            ' The lookup table is reloaded on every call, using the same form-based type rule as
            ' the combo fill.
            DtDeductee = GetDeducteeDetails()


            Dim dr() As DataRow = Nothing
            Dim i As Integer
            For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                ' Deleted rows are skipped because reading their fields throws.
                If Not DSOrg.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                    ' PANNOTAVBL, PANAPPLIED and PANINVALID are placeholders, not real PANs, so
                    ' those rows are matched on name and PAN together. Every other PAN is matched
                    ' on PAN alone, after trimming and case-folding.
                    If UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(i)("PAN").ToString))) <> "PANNOTAVBL" And UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(i)("PAN").ToString))) <> "PANAPPLIED" And UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(i)("PAN").ToString))) <> "PANINVALID" Then
                        ' Doubling quotes keeps a value such as O'Brien from breaking the filter
                        ' expression, since it becomes O''Brien.
                        dr = DtDeductee.Select("PAN='" & Replace(LTrim(RTrim(DSOrg.Tables(0).Rows(i)("PAN"))), "'", "''") & "'")

                    Else
                        Try

                            ' For a placeholder PAN, the deductee name must equal FirstName
                            ' exactly as stored, without trimming.
                            dr = DtDeductee.Select("FirstName='" & Replace(Convert.ToString(DSOrg.Tables(0).Rows(i)("Deductee Name")), "'", "''") & "' AND PAN='" & Replace(LTrim(RTrim(DSOrg.Tables(0).Rows(i)("PAN"))), "'", "''") & "'")


                        Catch ex As Exception
                            ' An empty result sends the row to the no-match branch, so its
                            ' DeducteeCode is cleared. The log message shows column 1 of the row.
                            dr = New DataRow() {}
                            Clslogger.LogInfo(" There may be some irregular characters or extra space in Deductee Name " & DSOrg.Tables(0).Rows(i).Item(1).ToString & " Kindly check")
                        End Try

                    End If

                    ' If several deductees match, the first one returned by Select wins.
                    If dr.Length > 0 Then
                        DSOrg.Tables(0).Rows(i).Item("DeducteeCode") = dr(0).Item("DeducteeCode")
                        Try
                            ' A failure when copying DeducteeID is ignored, so the row keeps the
                            ' new code even if the ID could not be copied.
                            DSOrg.Tables(0).Rows(i).Item("DeducteeID") = dr(0).Item("DeducteeID")
                        Catch ex As Exception

                        End Try
                    Else
                        ' Rows with no match get an empty code rather than keeping an earlier
                        ' value.
                        DSOrg.Tables(0).Rows(i).Item("DeducteeCode") = ""
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns deductees of the current organisation, taking types 0 and 2 for form "24Q" and types
    ''' 0 and 1 for any other form. It keeps the same split as the combo query above.
    ''' </summary>
    Private Function GetDeducteeDetails() As DataTable
        If gCurrentFormCode = "24Q" Then
            Return ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("DeducteeType", "0,2", My.Settings.gCurrentOrgID, "", "", "", False, ""), True, False)
        Else
            Return ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("DeducteeType", "0,1", My.Settings.gCurrentOrgID, "", "", "", False, ""), True, False)
        End If

    End Function

End Class
