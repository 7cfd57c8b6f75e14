' Helpers for the Excel import form: they build DataColumns, show the success notice and then
' release the form, prepare an imported challan DataTable, and check grid cells for errors.
' Challan preparation needs a fixed order. updateTableColName runs first, because
' UpdateMonthAndBookFlag reads ChallanMonth and AddChallanID reads TotalAmount, and both names
' come only from that renaming. The three checkMaxLength variants walk every editable text cell of
' dgv. Each checks the cell's length against the column's MaxLength and its format against a regex
' held in the column Tag, and adds errors to dgvErrorList through AddGridText. Option Compare Text
' makes every = comparison between strings in this file ignore case.
Option Compare Text

Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI

Partial Public Class FrmImportExcel
    Inherits RadForm

    ''' <summary>
    ''' Builds a detached column with the given name and type. The caller still has to add it to a
    ''' table.
    ''' </summary>
    Private Function createDataColumn(ByVal colName As String, ByVal ColType As Type, Optional ByVal allowNull As Boolean = False) As DataColumn
        Dim dtColumn As DataColumn

        dtColumn = New DataColumn
        dtColumn.ColumnName = colName
        dtColumn.DataType = ColType

        ' AllowDBNull is only assigned when allowNull is True; with False the column keeps
        ' whatever default DataColumn already has.
        If allowNull Then dtColumn.AllowDBNull = allowNull

        Return dtColumn
    End Function

    ''' <summary>
    ''' Used after a successful import. The form is disposed and closed only once ShowMessage has
    ''' returned.
    ''' </summary>
    Private Sub DataImportMsg()
        ShowMessage("Data Imported successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        ' Dispose is called through the IDisposable interface, and Close follows on the same
        ' instance.
        CType(Me, IDisposable).Dispose()
        Me.Close()

    End Sub

#Region "Add Challan Related Code"

    ''' <summary>
    ''' Same message and teardown as DataImportMsg, kept as a separate entry point for the challan
    ''' import path.
    ''' </summary>
    Private Sub DataImportMsg1()
        ShowMessage("Data Imported successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        CType(Me, IDisposable).Dispose()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Salary import finishes the same way, but the message also tells the user to import the
    ''' allowance, deduction and deduction (OTH) data, which reports need as well.
    ''' </summary>
    Private Sub SalaryImportMsg()
        ShowMessage("SALARY DETAILS DATA IMPORTED SUCCESSFULLY." & vbCrLf & vbCrLf & "Please Import allowance,deduction and deduction(OTH)" & vbCrLf & "also for viewing data at the time of genration of report.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        CType(Me, IDisposable).Dispose()
        Me.Close()

    End Sub


    ''' <summary>
    ''' Rewrites ChallanMonth in place. Each row's text is trimmed and upper-cased, then used as the
    ''' key into getMonthVal.monthColl. For example, " apr " is looked up as "APR" and replaced by
    ''' whatever value the collection holds for that key.
    ''' </summary>
    Private Sub UpdateMonthAndBookFlag(ByVal Dt As DataTable)
        For index = 0 To Dt.Rows.Count - 1
            Dt.Rows(index).Item("ChallanMonth") = getMonthVal.monthColl(UCase(Convert.ToString(Dt.Rows(index).Item("ChallanMonth").ToString().Trim())))
        Next

    End Sub

    ''' <summary>
    ''' Gives every imported row a fresh GUID string as its ChallanID. The same IDs are kept in the
    ''' challanID array at the same index as the row, so later code can pair the array with the
    ''' rows.
    ''' </summary>
    Private Sub AddChallanID(ByVal dt As DataTable)
        ' The upper bound is set to Rows.Count, so the array holds one more slot than there are
        ' rows. With 3 rows, indices 0 to 3 exist, only 0 to 2 are filled, and Preserve keeps any
        ' earlier contents.
        ReDim Preserve challanID(dt.Rows.Count)

        For index = 0 To dt.Rows.Count - 1
            challanID(index) = Guid.NewGuid().ToString()
            dt.Rows(index)("ChallanID") = challanID(index)
            dt.Rows(index)("Orgid") = My.Settings.gCurrentOrgID
            dt.Rows(index)("FinYear") = gCurrentFinyear
            dt.Rows(index)("FormCode") = gCurrentFormCode
            ' The deposited tax starts equal to the row's TotalAmount. The table must already have
            ' ChallanID, Orgid, FinYear, FormCode and TaxActuallyDeposited columns.
            dt.Rows(index)("TaxActuallyDeposited") = dt.Rows(index)("TotalAmount")

        Next

    End Sub

    ''' <summary>
    ''' Renames the columns of the imported table by position, so the Excel header text does not
    ''' matter, only the column order. When finyear is left out it defaults to 2013, which takes the
    ''' first branch.
    ''' </summary>
    Private Sub updateTableColName(ByVal tableName As DataTable, Optional ByVal finyear As Integer = 2013)

        Select Case finyear
            Case Is >= 2013
                ' First pass: the first 14 columns get throwaway single-letter names. A DataTable
                ' rejects a name that another column already holds, so this clears the Excel
                ' headers before the real names are assigned.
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

                ' Layout from 2013 on: Penalty sits at index 6, there is no ChequeNo, and
                ' Minorhead and ChSrno are added. The table needs at least 20 columns here, or
                ' indexing past the end throws. For example, finyear 2014 names column 9
                ' TotalAmount.
                tableName.Columns(0).ColumnName = "SerialNumber"
                tableName.Columns(1).ColumnName = "ChallanMonth"
                tableName.Columns(2).ColumnName = "SectionCode"
                tableName.Columns(3).ColumnName = "IncomeTax"
                tableName.Columns(4).ColumnName = "Surcharge"
                tableName.Columns(5).ColumnName = "EducationCess"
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
                tableName.Columns(19).ColumnName = "ChSrno"

            Case Else
                ' Layout before 2013: the table needs at least 18 columns. For example, finyear
                ' 2012 names column 9 ChequeNo and column 8 TotalAmount.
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
    ''' Checks every editable text cell in dgv. A value that is too long gets a length error and
    ''' skips the format check. After a format mismatch, only PinCode, the comma-digit pattern and
    ''' the named PAN columns can add an error; a mismatch on any other pattern adds nothing.
    ''' </summary>
    Private Sub checkMaxLength()
        Dim iLength As Integer
        Dim pattern As String
        Dim tCol As GridViewColumn
        Dim col As GridViewTextBoxColumn

        For rowIndex = 0 To dgv.RowCount - 1

            For colIndex = 0 To dgv.ColumnCount - 1
                tCol = dgv.Columns(colIndex)

                ' Read-only columns are never checked, so their values cannot produce errors.
                If tCol.ReadOnly Then
                    Continue For
                End If

                ' The column type is judged from the text returned by ToString, not from a type
                ' test.
                If tCol.ToString().Contains("GridViewTextBoxColumn") Then
                    col = CType(tCol, GridViewTextBoxColumn)
                    iLength = col.MaxLength

                    ' A MaxLength of 0 or less means no length limit is checked.
                    If iLength > 0 Then
                        If Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Trim().Length > iLength Then

                            ' A date whose text is longer than the limit still passes. For
                            ' example, with MaxLength 10, "01/04/2013 12:00:00 AM" is let through,
                            ' while "ABCDE12345X" (11 characters) is reported and its value
                            ' logged.
                            If Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Contains("12:00:00 AM") Or IsDate(dgv.Rows(rowIndex).Cells(colIndex).Value) Then
                            Else
                                AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " Length cannot be greater than " & iLength & " characters", dgvErrorList)
                                Clslogger.LogInfo(Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value))
                                Continue For
                            End If
                        End If
                    End If
                    ' The regex comes from the column Tag, which must hold a string. An empty
                    ' string turns the format check off, and blank cells are skipped just below.
                    pattern = tCol.Tag
                    If pattern.Length > 0 Then
                        If Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Trim().Length > 0 Then
                            If Not Regex.IsMatch(Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Trim(), pattern) Then

                                If tCol.FieldName = "PinCode" Then
                                    ' A numeric PinCode equal to zero, such as "0" or "000000", is
                                    ' accepted even though it fails the pattern. Any other
                                    ' mismatch is reported.
                                    If IsNumeric(Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value)) AndAlso CDbl(Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value)) = 0 Then
                                        Continue For
                                    End If

                                    AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                Else
                                    ' The pattern allows only digits and commas. A value like
                                    ' "-150" fails it but is numeric and below zero, so no error
                                    ' is added, while "12a" is reported.
                                    If pattern = "^([0-9]|[,])*$" Then
                                        'Zero values or no values are accepted.
                                        If IsNumeric(dgv.Rows(rowIndex).Cells(colIndex).Value) AndAlso dgv.Rows(rowIndex).Cells(colIndex).Value < 0 Then
                                        Else
                                            AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                        End If
                                    Else
                                        If tCol.FieldName = "PAN" Or tCol.FieldName = "PANNO" Or tCol.FieldName = "PAN NO" Or tCol.FieldName = "EMP PAN NO" Then
                                            ' In the PAN columns, the placeholder words
                                            ' GOVERNMENT, NONRESDENT and OTHERVALUE are accepted
                                            ' in any letter case. Every other mismatching value is
                                            ' reported.
                                            If dgv.Rows(rowIndex).Cells(colIndex).Value = "GOVERNMENT" Or dgv.Rows(rowIndex).Cells(colIndex).Value = "NONRESDENT" Or dgv.Rows(rowIndex).Cells(colIndex).Value = "OTHERVALUE" Then
                                                Continue For
                                            Else
                                                AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                ElseIf tCol.ToString().Contains("DataGridViewComboBoxColumn") Then
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Salary-sheet variant of checkMaxLength with the same length stage. After a format mismatch,
    ''' roundoffsalflag chooses between two sets of exceptions.
    ''' </summary>
    Private Sub checkMaxLength1()
        Dim iLength As Integer
        Dim pattern As String
        Dim tCol As GridViewColumn
        Dim col As GridViewTextBoxColumn

        For rowIndex = 0 To dgv.RowCount - 1

            For colIndex = 0 To dgv.ColumnCount - 1
                tCol = dgv.Columns(colIndex)

                If tCol.ReadOnly Then
                    Continue For
                End If

                If tCol.ToString().Contains("GridViewTextBoxColumn") Then
                    col = CType(tCol, GridViewTextBoxColumn)
                    iLength = col.MaxLength

                    If iLength > 0 Then
                        If Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Trim().Length > iLength Then

                            If Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Contains("12:00:00 AM") Or IsDate(dgv.Rows(rowIndex).Cells(colIndex).Value) Then
                            Else
                                AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " Length cannot be greater than " & iLength & " characters", dgvErrorList)
                                Clslogger.LogInfo(Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value))
                                Continue For
                            End If
                        End If
                    End If
                    pattern = tCol.Tag
                    If pattern.Length > 0 Then
                        If Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Trim().Length > 0 Then
                            If Not Regex.IsMatch(Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Trim(), pattern) Then

                                ' With rounding off, the placeholder PAN words PANNOTAVBL,
                                ' PANAPPLIED and PANINVALID are accepted in any column, whatever
                                ' its pattern, before any other check.
                                If roundoffsalflag = False Then
                                    Dim panval As Boolean
                                    panval = UCase(dgv.Rows(rowIndex).Cells(colIndex).Value) = "PANNOTAVBL" Or UCase(dgv.Rows(rowIndex).Cells(colIndex).Value) = "PANAPPLIED"
                                    If panval = True Then
                                        Continue For
                                    End If

                                    If UCase(dgv.Rows(rowIndex).Cells(colIndex).Value) = "PANINVALID" Then
                                        Continue For
                                    End If

                                    ' This pattern has no end anchor, so any value that starts
                                    ' with a digit matches. A mismatch only happens for values
                                    ' like "-12.5" or "abc". Then "-12.5", being numeric and
                                    ' negative, adds no error, while "abc" is reported.
                                    If pattern = "^[0-9]+(\.[0-9][0-9]?)?" Then
                                        'Zero values or no values are accepted.
                                        If IsNumeric(dgv.Rows(rowIndex).Cells(colIndex).Value) AndAlso dgv.Rows(rowIndex).Cells(colIndex).Value < 0 Then
                                        Else
                                            AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                        End If

                                    Else
                                        ' The test uses the column's header text, not its field
                                        ' name, together with the current financial year.
                                        If gCurrentFinyear >= 2013 And col.HeaderText = "333" Then
                                            'Column has been eliminated from FY 2013, thus should accept values other than 0-9, .
                                        Else
                                            AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                        End If
                                    End If

                                Else
                                    ' With rounding on, only the digits-and-commas pattern has the
                                    ' negative-number exemption. Every other mismatch is reported.
                                    If pattern = "^([0-9]|[,])*$" Then
                                        'Zero values or no values are accepted.
                                        If IsNumeric(dgv.Rows(rowIndex).Cells(colIndex).Value) AndAlso dgv.Rows(rowIndex).Cells(colIndex).Value < 0 Then
                                        Else
                                            AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                        End If
                                    Else
                                        AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    End If
                                End If

                            End If
                        End If
                    End If

                ElseIf tCol.ToString().Contains("DataGridViewComboBoxColumn") Then
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Annexure variant with the same length stage. After a mismatch, roundoffanxflag picks which
    ''' pattern gets the negative-number exemption. Unlike checkMaxLength1, it has no PAN
    ''' placeholder exceptions.
    ''' </summary>
    Private Sub checkMaxLength2()
        Dim iLength As Integer
        Dim pattern As String
        Dim tCol As GridViewColumn
        Dim col As GridViewTextBoxColumn

        For rowIndex = 0 To dgv.RowCount - 1

            For colIndex = 0 To dgv.ColumnCount - 1
                tCol = dgv.Columns(colIndex)

                If tCol.ReadOnly Then
                    Continue For
                End If

                If tCol.ToString().Contains("GridViewTextBoxColumn") Then
                    col = CType(tCol, GridViewTextBoxColumn)
                    iLength = col.MaxLength

                    If iLength > 0 Then
                        If Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Trim().Length > iLength Then

                            If Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Contains("12:00:00 AM") Or IsDate(dgv.Rows(rowIndex).Cells(colIndex).Value) Then
                            Else
                                AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " Length cannot be greater than " & iLength & " characters", dgvErrorList)
                                Clslogger.LogInfo(Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value))
                                Continue For
                            End If
                        End If
                    End If
                    pattern = tCol.Tag
                    If pattern.Length > 0 Then
                        If Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Trim().Length > 0 Then
                            If Not Regex.IsMatch(Convert.ToString(dgv.Rows(rowIndex).Cells(colIndex).Value).Trim(), pattern) Then

                                ' Rounding off: only the decimal pattern, which is unanchored at
                                ' the end, keeps the exemption. For example, "-3.5" is accepted
                                ' and "x1" is reported.
                                If roundoffanxflag = False Then
                                    If pattern = "^[0-9]+(\.[0-9][0-9]?)?" Then
                                        'Zero values or no values are accepted.
                                        If IsNumeric(dgv.Rows(rowIndex).Cells(colIndex).Value) AndAlso dgv.Rows(rowIndex).Cells(colIndex).Value < 0 Then
                                        Else
                                            AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                        End If
                                    Else
                                        AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    End If
                                Else
                                    ' Rounding on: only the comma-digit pattern keeps the
                                    ' exemption. Any other mismatch, such as "1.5" checked against
                                    ' this pattern, is reported.
                                    If pattern = "^([0-9]|[,])*$" Then
                                        'Zero values or no values are accepted.
                                        If IsNumeric(dgv.Rows(rowIndex).Cells(colIndex).Value) AndAlso dgv.Rows(rowIndex).Cells(colIndex).Value < 0 Then
                                        Else
                                            AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                        End If
                                    Else
                                        AddGridText(rowIndex, col.HeaderText, col.FieldName, col.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    End If
                                End If

                            End If
                        End If
                    End If

                ElseIf tCol.ToString().Contains("DataGridViewComboBoxColumn") Then
                End If
            Next
        Next

    End Sub

#End Region

End Class
