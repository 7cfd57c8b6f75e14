' Checks spreadsheet rows loaded into this import form and writes them to the database according
' to the import type. The Validate button runs a validator chosen by financial year, and that
' validator fills dgvErrorList. Data is saved only when that list is empty: transactions go
' straight to the data layer. Deposits first have their columns renamed, then each challan row
' gets a fresh GUID kept in the shared challanID array, and the challan and serial tables are
' saved together. The key-press filter and checkMaxLength guard grid input, and Option Compare
' Text makes every string comparison and string Select Case here case-insensitive.
Option Compare Text
Imports System.Text
Imports DataAccessLayer
Imports GenricClass
Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Filters keys typed into a grid cell editor, using the import type and the current column's
    ''' name to pick the rule; setting Handled to True stops the key from reaching the cell.
    ''' </summary>
    Private Sub txtBoxSalarydetails_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            ' Because of Option Compare Text these import-type cases match whatever the case of
            ' sImpType.
            Select Case sImpType
                Case ("DEDUCTEE"), ("OTHERS")
                    Dim newfilter As Telerik.WinControls.UI.RadTextBoxEditorElement = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
                    ' The current cell's column decides the rule; columns not listed here accept
                    ' every key.
                    Select Case UCase(Me.dgv.Columns(Me.dgv.CurrentCell.ColumnIndex).Name)

                        Case "PINCODE"
                            Select Case Asc(e.KeyChar)
                                ' 48 to 57 are the digits and 8 is backspace, so a pincode cell
                                ' takes digits only.
                                Case 48 To 57, 8
                                    e.Handled = False
                                Case Else
                                    e.Handled = True
                            End Select
                        Case "NAME", "FLATNO", "PREMISES", "ROAD", "AREA", "CITY", "FATHERNAME", "DESIGNATION"
                            Select Case Asc(e.KeyChar)
                                ' Allows digits, both letter cases, backspace, space, period and
                                ' codes 38 to 41 (ampersand, apostrophe and both parentheses).
                                Case 48 To 57, 65 To 90, 97 To 122, 8, 32, 46, 38 To 41
                                    e.Handled = False
                                Case Else
                                    e.Handled = True
                            End Select
                        Case "EMAILID"
                            Select Case Asc(e.KeyChar)
                                Case 48 To 57, 64 To 90, 95 To 122, 8, 32, 46, 38 To 41
                                    e.Handled = False
                                Case Else
                                    e.Handled = True
                            End Select
                    End Select
                Case ("TRANSACTION")
                    Dim newfilter As Telerik.WinControls.UI.RadTextBoxEditorElement = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
                    Select Case UCase(Me.dgv.Columns(Me.dgv.CurrentCell.ColumnIndex).Name)
                        Case "PAYMENTAMOUNT", "TDSAMTUSER", "SURCHARGEAMTUSER", "ECAMTUSER", "SHECAMTUSER", _
                            "TOTALAMTUSER", "TOTALTAXDEDUCTEDORCOLLECTED"
                            ' Digits and backspace are never blocked here. A decimal point is
                            ' blocked only when the text already holds one; other keys are blocked.
                            If Not (Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) And (Asc(e.KeyChar) <> 8) Then
                                If (Asc(e.KeyChar) <> 46) Or newfilter.Text.Contains(".") Then  '46 is for decimal
                                    e.Handled = True
                                End If
                            End If
                        ' Deductee names in transactions follow the same character set as the
                        ' deductee NAME column.
                        Case "DEDUCTEENAME"
                            Select Case Asc(e.KeyChar)
                                Case 48 To 57, 65 To 90, 97 To 122, 8, 32, 46, 38 To 41
                                    e.Handled = False
                                Case Else
                                    e.Handled = True
                            End Select

                    End Select

            End Select

        Catch ex As Exception
            ' Any exception, such as a null current cell, swallows the key and reports through
            ' getErrorMsg.
            e.Handled = True
            getErrorMsg()
        End Try
    End Sub
    ''' <summary>
    ''' On a form shown with ShowDialog, setting DialogResult also hides it and returns OK to the
    ''' caller, even when nothing was imported.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Looks up the current organisation's OrgType and marks type A or S as government; the flag is
    ''' only ever set to True here, never cleared, so an earlier True stays.
    ''' </summary>
    Private Sub ValidateBSRCode()


        Dim str As String
        ' Single quotes in the id are doubled so the literal stays well formed inside the SQL
        ' text.
        str = ClsDLDataManager.GetScalarValue("Select OrgType from OrganizationMaster where OrgID='" & _
            My.Settings.gCurrentOrgID.ToString.Replace("'", "''") & "'")
        If str.Trim.ToUpper = "A" Or str.Trim.ToUpper = "S" Then
            GovtORGtype = True
        End If
    End Sub
    ''' <summary>
    ''' Validates first; saving happens only when validation leaves no rows in dgvErrorList, and the
    ''' error count is shown in either case.
    ''' </summary>
    Private Sub btnValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidate.Click
        If DSOrg.Tables(0).Rows.Count > 0 Then
            ' Financial years from 2013 on use the newer validator and, below, the newer save
            ' routine and column layout.
            If gCurrentFinyear >= 2013 Then
                ValidateExcelData2013(DSOrg, dgvErrorList)
            Else
                ValidateExcelData(DSOrg, dgvErrorList)
            End If
            Me.Label2.Text = "Total Error(s) : " & dgvErrorList.RowCount
            Me.Label2.Refresh()
            ' An empty error grid means the data passed, so the form shrinks to its import size
            ' and the progress bar is shown for the save.
            If dgvErrorList.RowCount = 0 Then
                Me.Size = New System.Drawing.Size(935, 403)
                pbr.Visible = True
                pbr.Minimum = 0
                ' Only TRANSACTION and DEPOSIT do any work; the other listed types fall through
                ' with no action.
                Select Case sImpType
                    Case ("DEDUCTEE")
                    Case ("Others")
                    Case ("TRANSACTION")
                        If gCurrentFinyear >= 2013 Then


                            ' The progress bar is handed to the data layer so it can report
                            ' progress; on success the form is disposed and closed.
                            If ClsDLTransaction.saveImportsTransDataRevisedToDB2013(My.Settings.gCurrentUserID.ToString(), My.Settings.gCurrentOrgID.ToString(), DSOrg, gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                DataImportMsg()
                            Else
                                ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName)
                            End If

                        Else

                            If ClsDLTransaction.saveImportsTransDataRevisedToDB(My.Settings.gCurrentUserID.ToString(), My.Settings.gCurrentOrgID.ToString(), DSOrg, gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                DataImportMsg()
                            Else
                                ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName)
                            End If

                        End If

                    Case ("DEPOSIT")


                        Dim tblstr As String = ""
                        tblstr = "HeadEntryTaxDepositRevised"

                        ' Columns must be renamed first, because AddChallanID and
                        ' UpdateMonthAndBookFlag read them by name.
                        updateTableColName(DSOrg.Tables(tblstr), gCurrentFinyear)
                        If DSOrg.Tables(tblstr).Columns.Count > 0 Then
                            ' A trailing column named F31 is dropped so it does not travel into
                            ' the saved tables.
                            If DSOrg.Tables(tblstr).Columns(DSOrg.Tables(tblstr).Columns.Count - 1).ColumnName = "F31" Then DSOrg.Tables(tblstr).Columns.Remove("F31")


                        End If


                        Dim Dt1 As New DataTable
                        Dim DtChId As New DataTable

                        Dt1 = DSOrg.Tables(tblstr).Copy
                        DtChId = DSOrg.Tables(tblstr).Copy
                        ' Column 0 holds the serial number; it is removed from the challan table
                        ' and kept only in DtChId.
                        Dt1.Columns.RemoveAt(0)
                        Dt1.Columns.Add(createDataColumn("ChallanID", GetType(System.String)))
                        Dt1.Columns.Add(createDataColumn("Orgid", GetType(System.String)))
                        Dt1.Columns.Add(createDataColumn("FinYear", GetType(System.String)))
                        Dt1.Columns.Add(createDataColumn("FormCode", GetType(System.String)))
                        Dt1.Columns.Add(createDataColumn("TaxActuallyDeposited", GetType(System.Double)))
                        ' Fills the five added columns and the shared challanID array, which the
                        ' serial-table loop below depends on.
                        AddChallanID(Dt1)
                        DtChId.TableName = "ChallanSerialRevised"

                        DtChId.Columns(0).ColumnName = "SerialNumber"
                        DtChId.Columns(1).ColumnName = "ChallnID"
                        ' The loop's upper bound is fixed when it starts, so for N columns the
                        ' last column is removed N-2 times; with 21 columns, 19 are removed and
                        ' only SerialNumber and ChallnID remain.
                        For i As Integer = 0 To DtChId.Columns.Count - 1

                            If (i <> 0 And i <> 1) Then
                                DtChId.Columns.RemoveAt(DtChId.Columns.Count - 1)
                            End If

                        Next
                        For i As Integer = 0 To DtChId.Rows.Count - 1
                            ' Row i of the serial table gets the GUID that AddChallanID gave row i
                            ' of Dt1, which links each serial number to its challan.
                            DtChId.Rows(i)(1) = challanID(i)
                        Next
                        UpdateMonthAndBookFlag(Dt1)

                        ' Both tables go to the data layer together; bank details are touched only
                        ' after that save succeeds.
                        If ClsDLChallan.saveImportChallan(Dt1, DtChId, "", "") Then
                            For i As Integer = 0 To Dt1.Rows.Count - 1
                                Dim str As String
                                ' Adds each imported BSR code to the organisation's bank list if
                                ' it is not already there. "OrgID" finds the column named "Orgid"
                                ' because DataTable column lookup falls back to a case-insensitive
                                ' match.
                                str = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & Dt1.Rows(i)("OrgID").ToString().Replace("'", "''") & "' and BSRCode = '" & Dt1.Rows(i)("BSRCode").ToString().Replace("'", "''") & "'")
                                If Len(str) < 1 Then
                                    ClsDLDataManager.executequery("Insert into OrgBankDetails(OrgID,BSRCode,RowID)Values('" & Dt1.Rows(i)("OrgID").ToString().Replace("'", "''") & "','" & Dt1.Rows(i)("BSRCode").ToString().Replace("'", "''") & "','" & Guid.NewGuid.ToString & "')", True)
                                End If
                            Next

                            DataImportMsg1()
                        Else
                            ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName)
                        End If
                    Case ("SALARY")
                    Case ("ALLOWANCES")
                    Case ("DEDUCTIONS VIA 80C,80CCC,80CCD")
                    Case ("DEDUCTIONS OTHER VIA")

                End Select

            Else

                ' With errors the form grows to show the error grid and the export button, and
                ' nothing is saved.
                Me.Size = New System.Drawing.Size(935, 669)
                btnExportexcel.Visible = True
            End If
            pbr.Minimum = 0
        Else
            ShowMessage("No Data Present to Validate and Import", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' Builds a typed column; the flag can only turn AllowDBNull on, so passing False leaves the
    ''' column's default unchanged.
    ''' </summary>
    Private Function createDataColumn(ByVal colName As String, ByVal ColType As Type, Optional ByVal allowNull As Boolean = False) As DataColumn
        Dim dc1 As New DataColumn
        dc1.ColumnName = colName
        dc1.DataType = ColType
        If allowNull Then
            dc1.AllowDBNull = True
        End If
        Return dc1
    End Function
    Private Sub DataImportMsg()

        ShowMessage("Data Imported successfully", MessageBoxButtons.OK, sProdName)
        ' The form is disposed and closed after the message, so callers must not use it
        ' afterwards.
        Me.Dispose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Behaves the same as DataImportMsg; the deposit path calls this one.
    ''' </summary>
    Private Sub DataImportMsg1()
        ShowMessage("Data Imported successfully", MessageBoxButtons.OK, sProdName)
        Me.Dispose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Shows a success message that reminds the user to import allowances and deductions as well,
    ''' then disposes and closes the form.
    ''' </summary>
    Private Sub SalaryImportMsg()

        ShowMessage("SALARY DETAILS DATA IMPORTED SUCCESSFULLY." + Environment.NewLine + Environment.NewLine + "Please Import allowance,deduction and deduction(OTH)" + Environment.NewLine + "also for viewing data at the time of genration of report.", MessageBoxButtons.OK, sProdName)
        Me.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Despite its name, only ChallanMonth is rewritten: each cell's trimmed, upper-cased month
    ''' text is used as the key into getMonthVal.monthColl, and the value found there replaces it.
    ''' </summary>
    Private Sub UpdateMonthAndBookFlag(ByVal Dt As DataTable)

        For j As Integer = 0 To Dt.Rows.Count - 1
            Dt.Rows(j)("ChallanMonth") = getMonthVal.monthColl(UCase(Convert.ToString(Dt.Rows(j)("ChallanMonth").ToString().Trim)))
        Next


    End Sub
    Private Sub AddChallanID(ByVal dt As DataTable)
        ' ReDim makes the upper bound equal to the row count, so the array has one slot more than
        ' there are rows; only slots 0 to Count-1 are filled below.
        ReDim Preserve challanID(dt.Rows.Count)
        For i As Integer = 0 To dt.Rows.Count - 1
            ' A new GUID per row makes each challan id unique, and the same values are later
            ' copied into the serial table.
            challanID(i) = Guid.NewGuid.ToString()
            dt.Rows(i)("ChallanID") = challanID(i)
            dt.Rows(i)("Orgid") = My.Settings.gCurrentOrgID
            dt.Rows(i)("FinYear") = gCurrentFinyear
            dt.Rows(i)("FormCode") = gCurrentFormCode
            ' Needs the TotalAmount name set by updateTableColName; the value is converted to
            ' Double by the column type.
            dt.Rows(i)("TaxActuallyDeposited") = dt.Rows(i)("TotalAmount")
        Next

    End Sub
    ''' <summary>
    ''' Gives the deposit sheet's columns, by position, the names the save code expects; the layout
    ''' depends on the financial year, and a missing index throws IndexOutOfRangeException.
    ''' </summary>
    Private Sub updateTableColName(ByVal tableName As DataTable, Optional ByVal finyear As Integer = 2013)
        Select Case (finyear)

            ' From 2013 the sheet must have at least 21 columns, because index 20 is renamed.
            Case Is >= 2013
                ' Temporary names come first because a rename that matches another column's
                ' current name would throw. For example, if column 3 already carried
                ' "SectionCode", renaming column 2 to it directly would fail.
                tableName.Columns(0).ColumnName = "a"
                tableName.Columns(1).ColumnName = "b"
                tableName.Columns(2).ColumnName = "c"
                tableName.Columns(3).ColumnName = "d"
                tableName.Columns(4).ColumnName = "e"
                tableName.Columns(5).ColumnName = "f"
                tableName.Columns(6).ColumnName = "g"
                tableName.Columns(7).ColumnName = "h"
                tableName.Columns(8).ColumnName = "i"
                tableName.Columns(9).ColumnName = "j"
                tableName.Columns(10).ColumnName = "k"
                tableName.Columns(11).ColumnName = "l"
                tableName.Columns(12).ColumnName = "m"
                tableName.Columns(13).ColumnName = "n"

                tableName.Columns(0).ColumnName = "SerialNumber"
                tableName.Columns(1).ColumnName = "ChallanMonth"
                tableName.Columns(2).ColumnName = "SectionCode"
                tableName.Columns(3).ColumnName = "IncomeTax"
                tableName.Columns(4).ColumnName = "Surcharge"
                tableName.Columns(5).ColumnName = "EducationCess"
                ' The 2013 layout has Penalty at index 6, which shifts Interest, Others and
                ' TotalAmount one place to the right.
                tableName.Columns(6).ColumnName = "Penalty"

                tableName.Columns(7).ColumnName = "Interest"
                tableName.Columns(8).ColumnName = "Others"
                tableName.Columns(9).ColumnName = "TotalAmount"
                tableName.Columns(10).ColumnName = "BSRCode"
                tableName.Columns(11).ColumnName = "DateDeposit"
                tableName.Columns(12).ColumnName = "ChallanNo"

                tableName.Columns(13).ColumnName = "BookEntry"
                tableName.Columns(14).ColumnName = "Recpt24G"


                tableName.Columns(15).ColumnName = "DDoSeq"
                tableName.Columns(16).ColumnName = "Minorhead"
                tableName.Columns(17).ColumnName = "Interest1"
                tableName.Columns(18).ColumnName = "Others1"
                ' Index 19 keeps whatever name the sheet gave it.
                tableName.Columns(20).ColumnName = "ChSrno"
            ' Earlier years use a layout of at least 18 columns, with ChequeNo at 9 and no
            ' Penalty, Minorhead or ChSrno.
            Case Else
                tableName.Columns(0).ColumnName = "a"
                tableName.Columns(1).ColumnName = "b"
                tableName.Columns(2).ColumnName = "c"
                tableName.Columns(3).ColumnName = "d"
                tableName.Columns(4).ColumnName = "e"
                tableName.Columns(5).ColumnName = "f"
                tableName.Columns(6).ColumnName = "g"
                tableName.Columns(7).ColumnName = "h"
                tableName.Columns(8).ColumnName = "i"
                tableName.Columns(9).ColumnName = "j"
                tableName.Columns(10).ColumnName = "k"
                tableName.Columns(11).ColumnName = "l"
                tableName.Columns(12).ColumnName = "m"
                tableName.Columns(13).ColumnName = "n"

                tableName.Columns(0).ColumnName = "SerialNumber"
                tableName.Columns(1).ColumnName = "ChallanMonth"
                tableName.Columns(2).ColumnName = "SectionCode"
                tableName.Columns(3).ColumnName = "IncomeTax"
                tableName.Columns(4).ColumnName = "Surcharge"
                tableName.Columns(5).ColumnName = "EducationCess"

                tableName.Columns(6).ColumnName = "Interest"
                tableName.Columns(7).ColumnName = "Others"
                tableName.Columns(8).ColumnName = "TotalAmount"
                tableName.Columns(9).ColumnName = "ChequeNo"
                tableName.Columns(10).ColumnName = "BSRCode"
                tableName.Columns(11).ColumnName = "DateDeposit"
                tableName.Columns(12).ColumnName = "ChallanNo"

                tableName.Columns(13).ColumnName = "BookEntry"
                tableName.Columns(14).ColumnName = "Recpt24G"


                tableName.Columns(15).ColumnName = "DDoSeq"
                tableName.Columns(16).ColumnName = "Interest1"
                tableName.Columns(17).ColumnName = "Others1"


        End Select

    End Sub
    ''' <summary>
    ''' Checks every editable text-box cell against its column's MaxLength and against a regular
    ''' expression stored in the column Tag, and adds one row to dgvErrorList for each failure.
    ''' </summary>
    Private Sub checkMaxLength()
        Dim grdMLength As Integer
        Dim sRegExp As String
        Dim dblVal As Double
        Dim col As Telerik.WinControls.UI.GridViewColumn
        Dim grdcol As Telerik.WinControls.UI.GridViewTextBoxColumn
        For i As Integer = 0 To Me.dgv.RowCount - 1
            For j As Integer = 0 To Me.dgv.ColumnCount - 1
                col = Me.dgv.Columns(j)
                ' Read-only columns are never checked.
                If col.ReadOnly Then Continue For
                If TypeOf col Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                    grdcol = col
                    grdMLength = grdcol.MaxLength
                    If grdMLength > 0 Then
                        If Convert.ToString(dgv.Rows(i).Cells(j).Value).Trim.Length > grdMLength Then
                            ' Date values can be longer than MaxLength once a time part is added.
                            ' For example, "1/4/2013 12:00:00 AM" in a column with MaxLength 10 is
                            ' not reported.
                            If Convert.ToString(dgv.Rows(i).Cells(j).Value).Contains("12:00:00 AM") Or IsDate(dgv.Rows(i).Cells(j).Value) Then
                            Else
                                AddGridText(i, grdcol.HeaderText, grdcol.FieldName, grdcol.HeaderText + " Length cannot be greater than " & grdMLength & " characters", dgvErrorList)
                                Clslogger.LogInfo(Convert.ToString(dgv.Rows(i).Cells(j).Value))
                                ' A cell already reported as too long skips the pattern check, so
                                ' it gets only one error.
                                Continue For
                            End If

                        End If
                    End If
                    ' An empty Tag means the column has no pattern; blank cells are never
                    ' pattern-checked.
                    sRegExp = Convert.ToString(col.Tag)
                    If sRegExp.Length > 0 Then
                        If Convert.ToString(dgv.Rows(i).Cells(j).Value).Trim.Length > 0 Then
                            If Not System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(dgv.Rows(i).Cells(j).Value).Trim, sRegExp) Then
                                If grdcol.FieldName = "PinCode" Then
                                    ' A pincode that fails the pattern but parses to zero, such as
                                    ' "0", is accepted.
                                    If Double.TryParse(Convert.ToString(dgv.Rows(i).Cells(j).Value), dblVal) AndAlso dblVal = 0 Then

                                    Else
                                        AddGridText(i, grdcol.HeaderText, grdcol.FieldName, grdcol.HeaderText + " has invalid data. Kindly check the format of data.", dgvErrorList)

                                    End If
                                Else
                                    ' For the digits-and-commas pattern, a value that parses to a
                                    ' negative number, such as "-500", is accepted even though the
                                    ' minus sign fails the pattern.
                                    If sRegExp = "^([0-9]|[,])*$" Then
                                        If Double.TryParse(Convert.ToString(dgv.Rows(i).Cells(j).Value), dblVal) AndAlso dblVal < 0 Then

                                        Else
                                            AddGridText(i, grdcol.HeaderText, grdcol.FieldName, grdcol.HeaderText + " has invalid data. Kindly check the format of data.", dgvErrorList)
                                        End If
                                    Else
                                        AddGridText(i, grdcol.HeaderText, grdcol.FieldName, grdcol.HeaderText + " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    End If
                                End If

                            End If
                        End If
                    End If
                ElseIf col.ToString.Contains("DataGridViewComboBoxColumn") Then

                End If
            Next
        Next
    End Sub
End Class
