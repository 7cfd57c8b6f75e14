' Imports rows of a DataSet into the database: Chapter VI-A deduction lines go into
' EmployeeChapVIADetails, and Form 15G/15H declarations and their income lines go into
' TableForm15GH and IncomeDetailsForm15GH. Every save function follows the same path. An empty
' table returns True, the progress bar is ranged to the row indexes, deleted rows are skipped, and
' each remaining row is matched to a master record. An INSERT string is then built into the array
' slot of that row's index, and the whole array goes to ClsDLDataManager.executeTransaction at the
' end. Income-detail rows are only inserted when saveForm15GHToDB has already stored a declaration
' with the same PAN, year, quarter and form type. Any exception is logged and gives False.
Imports System.Data.SqlClient
Imports GenricClass
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class ClsDLTransaction

    ''' <summary>
    ''' Reads the DEDUCTIONSVIA80C80CCC80CCD table, finds each employee's salary record for sFinyear
    ''' in the current org, and queues one deduction insert per matched row. currentuser, formcode1
    ''' and quarter are not read here.
    ''' </summary>
    Public Shared Function saveDeductionToDB2020(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As System.Data.DataSet, ByVal sFinyear As String, ByRef pbr As System.Windows.Forms.ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim i As Integer
        Dim sqry As String = ""
        Dim OrgID As String
        Dim DeducteeCode As String
        Dim pan As String
        Dim SalarayID As String
        Dim sTDSqry() As String = New String(DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows.Count) {}
        ' VB array bounds are upper indexes, so this holds Count + 1 slots. Slot i belongs to row
        ' i, and slots for skipped rows stay Nothing.
        Dim sbaseqry() As String = New String(DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows.Count) {}
        Dim i1 As Integer = 0
        Try
            saveDeductionToDB2020 = False
            pbr.Minimum = 0
            ' An empty table is treated as a successful import and sends nothing to the database.
            If DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows.Count = 0 Then
                saveDeductionToDB2020 = True
                Exit Function
            End If

            ' The bar's Value is set to the row index, so Count - 1 is the last value it takes.
            pbr.Maximum = DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows.Count - 1

            OrgID = currentOrg
            ' Insert into visa table
            For i = 0 To DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows.Count - 1
                ' Reading fields of a deleted row throws, so such rows are passed over but still
                ' advance the bar.
                If Not DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows(i).RowState = DataRowState.Deleted Then
                    DeducteeCode = DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows(i)("Employee Serial No").ToString
                    pan = DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows(i)("EMP PAN NO").ToString

                    sqry = ""
                    ' When both PAN and serial number are present, the lookup uses the PAN alone.
                    ' The serial number is used only when the PAN is blank. With both blank, no
                    ' query is built and the row is skipped.
                    If DeducteeCode <> "" And pan <> "" Then
                        ' sFinyear is appended unquoted, so it must be numeric text. CInt below
                        ' would throw on anything else, and the Catch returns False.
                        sqry = "Select esd.salaryid from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.pan ='" + SqlText(pan) + "'" + " and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    ElseIf DeducteeCode <> "" Then
                        sqry = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.Deducteecode='" & SqlText(DeducteeCode) & "' and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    ElseIf pan <> "" Then
                        sqry = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" + SqlText(pan) + "' and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    End If

                    SalarayID = ""
                    ' When the lookup yields an empty id, the row gets no insert.
                    If sqry <> "" Then SalarayID = ClsDLDataManager.GetScalarValue(sqry)

                    If SalarayID <> "" Then
                        Dim sectionDesc As String
                        ' From financial year 2013, this one long description is stored as the
                        ' fixed shorter text. Earlier years store the description unchanged.
                        If CInt(sFinyear) >= 2013 Then
                            If DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows(i)("DESCRIPTION").ToString.Replace("'", "''") = "Cost of purchase/construction of a new residential house" Then
                                sectionDesc = "C/O pur./construction of a new residential house"
                            Else
                                sectionDesc = DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows(i)("DESCRIPTION").ToString.Replace("'", "''")
                            End If
                        Else
                            sectionDesc = DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows(i)("DESCRIPTION").ToString.Replace("'", "''")
                        End If
                        ' Each insert gets a fresh GUID Rowid, so importing the same sheet twice
                        ' adds a second set of rows rather than replacing the first.
                        sbaseqry(i) = "Insert into  EmployeeChapVIADetails (Orgid,Salaryid,Rowid,GrossAmt,DeductibleAmt,QualifyingAmt,[Section],[Description]) values"
                        ' CInt rounds halves to even, so an amount of 1500.5 is stored as 1500 and
                        ' 1501.5 as 1502. A value beyond the Integer range throws, and the whole
                        ' import returns False.
                        sbaseqry(i) += "('" & OrgID & "','" & SalarayID & "','" & System.Guid.NewGuid.ToString & "'," & CInt(Val(getValueInt(DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows(i)("GROSS AMOUNT")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows(i)("DEDUCTIBLE AMOUNT 356")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows(i)("QUALIYFING AMOUNT")))) & ",'" & SqlText(isnullBlank(DTDeductee.Tables("DEDUCTIONSVIA80C80CCC80CCD").Rows(i)("SECTION"))) & "','" & sectionDesc.ToString & "')"
                    End If
                End If

                pbr.Value = i
            Next

            ' No row reaches the database until this single call, so a failure here, or an
            ' exception earlier in the loop, gives False for the whole sheet.
            If ClsDLDataManager.executeTransaction(sbaseqry) Then
                saveDeductionToDB2020 = True
                Exit Function
            Else
                saveDeductionToDB2020 = False
                Exit Function
            End If

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            saveDeductionToDB2020 = False
        End Try
    End Function

    ''' <summary>
    ''' Reads the first table by position rather than by name. Deduction columns are taken by index,
    ''' and every row is stored with the section 'Others'.
    ''' </summary>
    Public Shared Function saveDeductionOthToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As System.Data.DataSet, ByVal sFinyear As String, ByRef pbr As System.Windows.Forms.ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim i As Integer
        Dim DeducteeCode As String = ""
        Dim OrgID As String
        Dim pan As String
        Dim strqry As String = ""
        Dim SalarayID As String
        Dim sTDSqry() As String = New String(DTDeductee.Tables(0).Rows.Count) {}
        Dim sbaseqry() As String = New String(DTDeductee.Tables(0).Rows.Count) {}
        Dim i1 As Integer = 0
        Try
            saveDeductionOthToDB = False
            pbr.Minimum = 0
            If DTDeductee.Tables(0).Rows.Count = 0 Then
                saveDeductionOthToDB = True
                Exit Function
            End If
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1

            OrgID = currentOrg
            ' Insert into visa table
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If Not DTDeductee.Tables(0).Rows(i).RowState = DataRowState.Deleted Then

                    ' When the Sr.No. or PAN column is missing, the exception falls back to the
                    ' EMP PAN NO column, and DeducteeCode is not read for this row.
                    Try
                        DeducteeCode = DTDeductee.Tables(0).Rows(i)("Sr.No.").ToString
                        pan = DTDeductee.Tables(0).Rows(i)("PAN").ToString

                    Catch ex As Exception
                        pan = DTDeductee.Tables(0).Rows(i)("EMP PAN NO").ToString
                    End Try

                    strqry = ""
                    ' Here, when both are present, the deductee code and the PAN must both match.
                    ' The 2020 functions match on the PAN alone.
                    If DeducteeCode <> "" And pan <> "" Then
                        strqry = "Select esd.salaryid from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.Deducteecode='" & SqlText(DeducteeCode) & "' and dm.pan ='" + SqlText(pan) + "'" + " and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    ElseIf DeducteeCode <> "" Then
                        strqry = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where Deducteecode='" & SqlText(DeducteeCode) & "'  and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    ElseIf pan <> "" Then
                        strqry = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" + SqlText(pan) + "' and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    End If

                    SalarayID = ""
                    If strqry <> "" Then SalarayID = ClsDLDataManager.GetScalarValue(strqry)

                    If SalarayID <> "" Then
                        sbaseqry(i) = "Insert into  EmployeeChapVIADetails (Orgid,Salaryid,Rowid,GrossAmt,DeductibleAmt,QualifyingAmt,[Section],[Description]) values"
                        ' Columns are taken by position: 2 is the description, 3 the gross amount,
                        ' 5 the deductible amount and 4 the qualifying amount. Reordering the
                        ' sheet's columns changes what is stored.
                        sbaseqry(i) += "('" & OrgID & "','" & SalarayID & "','" & System.Guid.NewGuid.ToString & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i)(3))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(5))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(4))) & ",'Others','" & DTDeductee.Tables(0).Rows(i)(2).ToString.Replace("'", "''") & "')"
                    End If

                End If

                pbr.Value = i
            Next

            If ClsDLDataManager.executeTransaction(sbaseqry) Then
                saveDeductionOthToDB = True
                Exit Function
            Else
                saveDeductionOthToDB = False
                Exit Function
            End If


        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            saveDeductionOthToDB = False
        End Try
    End Function

    ''' <summary>
    ''' Reads the DEDUCTIONS OTHER VIA table by name and stores every matched row under the section
    ''' 'Others'.
    ''' </summary>
    Public Shared Function saveDeductionOthToDB2020(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As System.Data.DataSet, ByVal sFinyear As String, ByRef pbr As System.Windows.Forms.ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim i As Integer
        Dim sqry As String = ""
        Dim OrgID As String
        Dim DeducteeCode As String
        Dim pan As String
        Dim SalarayID As String
        Dim sTDSqry() As String = New String(DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows.Count) {}
        Dim sbaseqry() As String = New String(DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows.Count) {}
        Dim i1 As Integer = 0
        Try
            saveDeductionOthToDB2020 = False
            pbr.Minimum = 0

            If DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows.Count = 0 Then
                saveDeductionOthToDB2020 = True
                Exit Function
            End If

            pbr.Maximum = DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows.Count - 1

            OrgID = currentOrg
            ' Insert into visa table
            For i = 0 To DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows.Count - 1
                If Not DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows(i).RowState = DataRowState.Deleted Then
                    DeducteeCode = DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows(i)("Employee Serial No").ToString
                    pan = DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows(i)("EMP PAN NO").ToString

                    sqry = ""
                    ' As in saveDeductionToDB2020, a row with both values is matched by PAN alone.
                    If DeducteeCode <> "" And pan <> "" Then
                        sqry = "Select esd.salaryid from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.pan ='" + SqlText(pan) + "'" + " and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    ElseIf DeducteeCode <> "" Then
                        sqry = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.Deducteecode='" & SqlText(DeducteeCode) & "' and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    ElseIf pan <> "" Then
                        sqry = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" + SqlText(pan) + "' and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    End If

                    SalarayID = ""
                    If sqry <> "" Then SalarayID = ClsDLDataManager.GetScalarValue(sqry)

                    If SalarayID <> "" Then
                        sbaseqry(i) = "Insert into  EmployeeChapVIADetails (Orgid,Salaryid,Rowid,GrossAmt,DeductibleAmt,QualifyingAmt,[Section],[Description]) values"
                        ' The text of the "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U" column
                        ' goes into Description, while Section is fixed as 'Others'.
                        sbaseqry(i) += "('" & OrgID & "','" & SalarayID & "','" & System.Guid.NewGuid.ToString & "'," & CInt(Val(getValueInt(DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows(i)("GROSS AMOUNT")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows(i)("DEDUCTIBLE AMOUNT 365")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows(i)("QUALIYFING AMOUNT")))) & ",'Others','" + SqlText(isnullBlank(DTDeductee.Tables("DEDUCTIONS OTHER VIA").Rows(i)("SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U"))) & "')"
                    End If

                End If

                pbr.Value = i
            Next

            If ClsDLDataManager.executeTransaction(sbaseqry) Then
                saveDeductionOthToDB2020 = True
                Exit Function
            Else
                saveDeductionOthToDB2020 = False
                Exit Function
            End If


        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            saveDeductionOthToDB2020 = False
        End Try
    End Function

    ''' <summary>
    ''' Stores Form 15G/15H declarations. Each row is matched against deducteemaster15GH by PAN and
    ''' form type, and one TableForm15GH insert is queued per match.
    ''' </summary>
    Public Shared Function saveForm15GHToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As System.Data.DataSet, ByVal sFinyear As String, ByRef pbr As System.Windows.Forms.ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim i As Integer
        Dim sqry As String
        Dim OrgID As String
        Dim DeducteeCode As String = ""
        Dim DeducteeID As String = ""
        Dim pan As String
        Dim sbaseqry() As String = New String(DTDeductee.Tables(0).Rows.Count) {}
        Dim i1 As Integer = 0
        Dim objFile As New ClsDLOrganization(currentOrg, False)

        Try
            saveForm15GHToDB = False
            pbr.Minimum = 0

            If DTDeductee.Tables(0).Rows.Count = 0 Then
                saveForm15GHToDB = True
                Exit Function
            End If
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1

            OrgID = currentOrg
            ' All master rows for the org are loaded once and then filtered in memory for each
            ' row, avoiding a query per row.
            sqry = "Select DeducteeID,Deducteecode,pan,FormType from deducteemaster15GH where  OrgID = '" & OrgID & "'"
            Dim dtDetails As DataTable = ClsDLDataManager.getTable(sqry, True, False)
            Dim dr As DataRow()

            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If Not DTDeductee.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                    pan = DTDeductee.Tables(0).Rows(i)("EMP PAN NO").ToString

                    dr = Nothing
                    DeducteeCode = ""
                    DeducteeID = ""

                    If pan <> "" Then
                        ' Both the PAN and the form type are trimmed before matching. The filter
                        ' text follows DataTable.Select syntax, so quotes are doubled the same way
                        ' as in SQL.
                        dr = dtDetails.Select("pan = '" & SqlText(LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("EMP PAN NO").ToString))) & "' AND FormType='" & SqlText(LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("Form Type").ToString))) & "'")
                    End If

                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                        ' Query column 0 (DeducteeID) goes into DeducteeCode and column 1
                        ' (Deducteecode) into DeducteeID. The insert writes them in that order.
                        DeducteeCode = dr(0).ItemArray(0).ToString
                        DeducteeID = dr(0).ItemArray(1).ToString
                    End If

                    ' Rows with a blank PAN or no master match for PAN and form type are skipped.
                    If DeducteeCode <> "" Then

                        ' A quarter of "3" is stored as "Q3". The default empty quarter stores
                        ' just "Q".
                        Dim sQuarter As String = "Q" + quarter

                        ' The insert has no column list, so the values below must follow
                        ' TableForm15GH's column order exactly.
                        sbaseqry(i) = "Insert into TableForm15GH values ('" & OrgID.ToString & "',"
                        sbaseqry(i) += " '" & DeducteeCode.ToString & "', "
                        sbaseqry(i) += " '" & DeducteeID.ToString & "', "
                        sbaseqry(i) += " '" & SqlText(DTDeductee.Tables(0).Rows(i)("Unique Identification No").ToString.Trim.ToUpper) & "' , "
                        ' "Yes" is stored as 0, and any other text, blank included, as 1.
                        sbaseqry(i) += " " & Val(IIf(DTDeductee.Tables(0).Rows(i)("Whether assessed to tax").ToString = "Yes", 0, 1)) & " , "
                        sbaseqry(i) += " " & sFinyear & " , "
                        ' The estimated income is the only amount stored as quoted text. The
                        ' others go in as bare numbers from Val.
                        sbaseqry(i) += " '" & CStr(Val(DTDeductee.Tables(0).Rows(i)("Estimated income"))) & "' , "
                        sbaseqry(i) += " " & Val(DTDeductee.Tables(0).Rows(i)("Estimated total income of the PY")) & " , "
                        sbaseqry(i) += " " & Val(DTDeductee.Tables(0).Rows(i)("Total No of Form No 15G filed")) & " , "
                        sbaseqry(i) += " " & Val(DTDeductee.Tables(0).Rows(i)("Aggregate amount of income")) & " , "
                        ' Convert.ToDateTime throws on a blank or DBNull cell, which ends the
                        ' whole import with False. The MMM month name comes from the current
                        ' culture.
                        sbaseqry(i) += "'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("Date on which Declaration is received")), "dd-MMM-yyyy") & "' , "
                        sbaseqry(i) += " " & Val(DTDeductee.Tables(0).Rows(i)("Amount of income paid")) & " , "
                        sbaseqry(i) += "'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("Date on which the income has been paid/credited")), "dd-MMM-yyyy") & "' , "
                        sbaseqry(i) += "'" & sQuarter & "' , "
                        sbaseqry(i) += "'" & SqlText(DTDeductee.Tables(0).Rows(i)("Form Type").ToString) & "' , "
                        ' Two fixed values follow: an empty string and 'Regular'.
                        sbaseqry(i) += "'' , "
                        sbaseqry(i) += "'Regular' ,"
                        sbaseqry(i) += "'" + SqlText(DTDeductee.Tables(0).Rows(i)("If yes latest assessment year").ToString) + "' ) "

                    End If

                End If

                pbr.Value = i
            Next

            If ClsDLDataManager.executeTransaction(sbaseqry) Then
                saveForm15GHToDB = True
                Exit Function
            Else
                saveForm15GHToDB = False
                Exit Function
            End If


        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            saveForm15GHToDB = False
        End Try
    End Function

    ''' <summary>
    ''' Stores the income lines of Form 15G/15H. Each row must match a master record and a
    ''' TableForm15GH declaration for the same PAN, sFinyear, quarter and form type.
    ''' </summary>
    Public Shared Function saveIncomeDetailForm15GHToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As System.Data.DataSet, ByVal sFinyear As String, ByRef pbr As System.Windows.Forms.ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim i As Integer
        Dim sqry As String
        Dim OrgID As String
        Dim pan As String
        Dim DeducteeCode As String = ""
        Dim DeducteeID As String = ""
        Dim SalarayID As String = ""
        Dim sbaseqry() As String = New String(DTDeductee.Tables(0).Rows.Count) {}
        Dim DeducteeCount As Integer = 0
        Dim pancount As Integer = 0
        Dim panNo As String = ""
        ' Gives the same "Q"-prefixed quarter that saveForm15GHToDB stores, so the lookup below
        ' can find those declarations.
        Dim quarter1 As String = "Q" + quarter
        Try
            saveIncomeDetailForm15GHToDB = False
            pbr.Minimum = 0
            If DTDeductee.Tables(0).Rows.Count = 0 Then
                saveIncomeDetailForm15GHToDB = True
                Exit Function
            End If
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1

            OrgID = currentOrg

            ' Column order here is DeducteeId, pan, Deducteecode, which the ItemArray indexes
            ' below depend on.
            sqry = "Select dm.DeducteeId,dm.pan,dm.Deducteecode,dm.FormType from deducteemaster15GH dm where dm.orgid='" & OrgID & "' "

            Dim dt As DataTable = ClsDLDataManager.getTable(sqry, True, False)
            Dim dr As DataRow()

            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If Not DTDeductee.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                    pan = DTDeductee.Tables(0).Rows(i)("EMP PAN NO").ToString
                    dr = Nothing
                    panNo = ""

                    If pan <> "" Then

                        dr = dt.Select("pan = '" & SqlText(LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("EMP PAN NO").ToString))) & "' AND FormType='" & SqlText(LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("Form Type").ToString))) & "'")

                        ' Fetches the unique identification number saved with the declaration. It
                        ' is both the proof that a declaration exists and the value stored last in
                        ' the insert.
                        Dim sqrypan As String = "Select esd.UIDNumber from deducteemaster15GH  dm inner join TableForm15GH esd on dm.DeducteeID = esd.DeducteeID where dm.pan ='" + SqlText(pan) + "'" + " and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear & " and esd.Quarter='" & quarter1 & "' AND dm.FormType='" & SqlText(LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("Form Type").ToString))) & "'"

                        panNo = ClsDLDataManager.GetScalarValue(sqrypan)
                    End If


                    ' Column 0 (DeducteeId) goes into DeducteeCode, which the insert writes.
                    ' DeducteeID, from column 2, is not used in the insert.
                    If panNo.Length > 0 Then
                        DeducteeCode = dr(0).ItemArray(0).ToString
                        DeducteeID = dr(0).ItemArray(2).ToString
                    End If

                    ' Rows whose PAN has no declaration for this year, quarter and form type get
                    ' no insert.
                    If panNo <> "" Then

                        sbaseqry(i) = "Insert into  IncomeDetailsForm15GH "
                        sbaseqry(i) += "values ('" & OrgID & "', "
                        sbaseqry(i) += "'" & DeducteeCode & "',"
                        sbaseqry(i) += "'" & SqlText(DTDeductee.Tables(0).Rows(i)("SrNo").ToString) & "', "
                        sbaseqry(i) += sFinyear & ", "
                        sbaseqry(i) += "'" & SqlText(DTDeductee.Tables(0).Rows(i)("Identification No Or relevent/Account No").ToString) & "', "
                        sbaseqry(i) += "'" & SqlText(DTDeductee.Tables(0).Rows(i)("Nature of income").ToString) & "' , "
                        ' Like TableForm15GH, IncomeDetailsForm15GH is filled without a column
                        ' list, so these values follow its column order.
                        sbaseqry(i) += "'" & SqlText(DTDeductee.Tables(0).Rows(i)("Section").ToString) & "' ,"
                        sbaseqry(i) += "" & Val(DTDeductee.Tables(0).Rows(i)("Amount of Income")) & " ,"
                        sbaseqry(i) += "'" + quarter1 + "' , "
                        sbaseqry(i) += "'" + SqlText(DTDeductee.Tables(0).Rows(i)("Form Type").ToString) + "' , "
                        sbaseqry(i) += "'' , "
                        sbaseqry(i) += "'Regular' ,"
                        sbaseqry(i) += "'" & SqlText(panNo) & "')"


                    End If
                End If

                pbr.Value = i
            Next
            If ClsDLDataManager.executeTransaction(sbaseqry) Then
                saveIncomeDetailForm15GHToDB = True
                Exit Function
            Else
                saveIncomeDetailForm15GHToDB = False
                Exit Function
            End If

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            saveIncomeDetailForm15GHToDB = False
        End Try
    End Function

    ''' <summary>
    ''' Convert.ToString turns DBNull and Nothing into an empty string, so null cells never throw
    ''' here. Single quotes are doubled, so "D'Souza" becomes "D''Souza".
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class
