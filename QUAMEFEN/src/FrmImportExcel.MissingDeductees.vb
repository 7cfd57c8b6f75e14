' Checks whether the people in the imported sheet already exist as deductees or employees, and
' offers to create the ones that don't. Each import type picks its own key columns, and the data
' is cut down to distinct rows over those columns. Matched rows are removed in two passes: first
' against the in-memory DtDeductee, then by PAN against deducteemaster for the current
' organisation. Any rows left over are treated as missing and can be passed to
' CreateDataBankFromAnnexures. Option Compare Text makes the = and <> string tests in this file
' case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Web
Imports System.Management
Imports LicenseModule.LicenseClass
Imports GenricClass.ClsGeneric
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Net.NetworkInformation
Imports Telerik.WinControls.Primitives
Imports DataAccessLayer

Partial Public Class FrmImportExcel
    Inherits RadForm

    ''' <summary>
    ''' Leaves dt holding only unmatched rows, and shows a prompt only when a lookup failed and rows
    ''' remain after the database check.
    ''' </summary>
    Sub CheckDeducteesPresent()
        Dim dt As New DataTable
        Dim ArrColNames As String()
        ' Salary-type imports read the SALARY table and key on EMP CODE and PAN. The other
        ' branches reuse whatever DtDeductee already holds, except FDUSERSDATA, which reloads it.
        If sImpType = "ANNEXUREII" Or sImpType = "SALARY" Then
            dt = DSOrg.Tables("SALARY").Copy
            ArrColNames = {"EMP CODE", "PAN"}
            DtDeductee = GetDeducteeDetails()
        ElseIf sImpType = "FDUSERSDATA" Then
            dt = DSOrg.Tables(0).Copy
            ArrColNames = {"Name", "PAN", "Date of Birth", "Fixed Deposit Receipt Number", "Residential Status", "Flat Door Block", "Premises Name", "Road Street Lane", "Area Locality", "Town City District", "State", "PIN", "STD Code", "Contact Number", "Gender", "Recipient Type", "EMP CODE"}
            DtDeductee = GetDeducteeDetails()
        Else
            ' From finyear 2023 on, Deductee Code is carried along. The form-code checks below
            ' then override this: 24Q drops it, and 27EQ adds F18 in preference to IsResident.
            If gCurrentFinyear >= 2023 Then
                dt = DSOrg.Tables(0).Copy
                ArrColNames = {"Deductee Name", "PAN", "Deductee Code"}
            Else
                dt = DSOrg.Tables(0).Copy
                ArrColNames = {"Deductee Name", "PAN"}
            End If
            If gCurrentFormCode = "24Q" Then
                ArrColNames = {"Deductee Name", "PAN"}
            End If
            If gCurrentFormCode = "27EQ" Then
                If dt.Columns.Contains("F18") = True Then
                    ArrColNames = {"Deductee Name", "PAN", "Deductee Code", "F18"}
                ElseIf dt.Columns.Contains("IsResident") = True Then
                    ArrColNames = {"Deductee Name", "PAN", "Deductee Code", "IsResident"}
                End If
            End If
        End If
        ' Passing True returns distinct rows over ArrColNames, so two sheet rows with the same
        ' name and PAN become one check.
        dt = dt.DefaultView.ToTable(True, ArrColNames)
        Dim AllDeducteesFound As Boolean = True
        Dim objDeductees As New GenricClass.PANDeductee
NewStart:
        For i As Integer = 0 To dt.Rows.Count - 1 Step 1
            Dim results As DataRow() = Nothing
            If UCase(Convert.ToString(dt.Rows(i)("PAN"))) <> "PANNOTAVBL" And UCase(Convert.ToString(dt.Rows(i)("PAN"))) <> "PANAPPLIED" And UCase(Convert.ToString(dt.Rows(i)("PAN"))) <> "PANINVALID" Then
                ' A PAN that fails the format check is skipped. It stays in dt without clearing
                ' AllDeducteesFound.
                If objDeductees.Panformatcheck(UCase(LTrim(RTrim(dt.Rows(i)("PAN").ToString())))) = False Then
                    Continue For
                End If
                Dim sDeducteeName As String = ""

                If sImpType <> "ANNEXUREII" And sImpType <> "SALARY" Then
                    If sImpType = "FDUSERSDATA" Then
                        sDeducteeName = dt.Rows(i)("Name").ToString.Trim
                        ' Quotes are doubled so the name can sit inside a single-quoted
                        ' DataTable.Select filter.
                        sDeducteeName = sDeducteeName.Replace("'", "''")
                        results = DtDeductee.Select("PAN='" & LTrim(RTrim(dt.Rows(i)("PAN") & "' AND FirstName='" & sDeducteeName & "'")))
                    Else
                        sDeducteeName = dt.Rows(i)("Deductee Name").ToString.Trim
                        sDeducteeName = sDeducteeName.Replace("'", "''")
                        Try
                            results = DtDeductee.Select("PAN='" & LTrim(RTrim(dt.Rows(i)("PAN") & "' AND FirstName='" & sDeducteeName & "'")))
                            ' This second Select replaces the result of the first one, and it
                            ' trims the PAN itself. If either call throws, the exception is
                            ' swallowed and results stays Nothing, so the row is neither removed
                            ' nor counted as missing.
                            results = DtDeductee.Select("PAN='" & LTrim(RTrim(dt.Rows(i)("PAN").ToString.Trim & "' AND FirstName='" & sDeducteeName & "'")))
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    ' Salary rows are matched on PAN alone, ignoring the employee code.
                    results = DtDeductee.Select("PAN='" & dt.Rows(i)("PAN").ToString.Trim.Replace("'", "''") & "'")
                End If


            ElseIf UCase(Convert.ToString(dt.Rows(i)("PAN").ToString.Trim)) = "PANNOTAVBL" Or UCase(Convert.ToString(dt.Rows(i)("PAN").ToString.Trim)) = "PANAPPLIED" Or UCase(Convert.ToString(dt.Rows(i)("PAN").ToString.Trim)) = "PANINVALID" Then
                ' For placeholder PANs there is no PAN to match on, so the employee code or the
                ' deductee name is used instead. A failed lookup marks the data as incomplete.
                If sImpType = "ANNEXUREII" Or sImpType = "SALARY" Then
                    Dim sEmpCode As String
                    Try
                        sEmpCode = dt.Rows(i)("EMP CODE").ToString.Trim
                        sEmpCode = sEmpCode.Replace("'", "''")
                        results = DtDeductee.Select("EMPCODE='" & sEmpCode & "'")
                    Catch ex As Exception
                        AllDeducteesFound = False
                        results = Nothing
                    End Try
                Else
                    Dim sDeducteeName As String
                    Try
                        sDeducteeName = dt.Rows(i)("Deductee Name").ToString.Trim
                        sDeducteeName = sDeducteeName.Replace("'", "''")
                        ' The brackets are needed because the column name contains a space.
                        results = DtDeductee.Select("[Deductee Name]='" & sDeducteeName & "'")
                    Catch ex As Exception
                        AllDeducteesFound = False
                        results = Nothing
                    End Try
                End If
            Else
                results = Nothing
            End If


            If Not IsNothing(results) Then
                If results.Length > 0 Then
                    ' Removing a row shifts the indexes after it, so the loop restarts from row 0.
                    ' For example, with rows A, B and C where B matches, B is removed and the loop
                    ' rechecks A and then C.
                    dt.Rows.RemoveAt(i)
                    dt.AcceptChanges()
                    GoTo NewStart
                Else
                    AllDeducteesFound = False
                End If
            End If
        Next


        If AllDeducteesFound = False Then
            ' This pass walks every row of DSOrg.Tables(0), not the copied dt. Any dt row whose
            ' PAN exists in deducteemaster for gCurrentOrgID is removed.
            For i As Integer = 0 To DSOrg.Tables(0).Rows.Count - 1
                If Convert.ToString(DSOrg.Tables(0).Rows(i)("pan")).Trim <> "PANNOTAVBL" And Convert.ToString(DSOrg.Tables(0).Rows(i)("pan")).Trim <> "PANAPPLIED" And Convert.ToString(DSOrg.Tables(0).Rows(i)("pan")).Trim <> "PANINVALID" Then
                    ' GetScalarValue returns the PAN when it is found. A non-empty string means
                    ' the deductee already exists in the database.
                    Dim ExecSql = ClsDLDataManager.GetScalarValue("Select PAN from deducteemaster where pan ='" & Convert.ToString(DSOrg.Tables(0).Rows(i)("pan")).Replace("'", "''") & "'  and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'")
                    If ExecSql.ToString <> "" Then
                        ' Only the first dt row with that PAN is removed for each source row.
                        Dim row = dt.Select("pan='" & DSOrg.Tables(0).Rows(i)("pan") & "'").FirstOrDefault


                        If row IsNot Nothing Then
                            dt.Rows.RemoveAt(dt.Rows.IndexOf(row))
                            dt.AcceptChanges()
                        End If
                    End If
                End If
            Next
            If dt.Rows.Count > 0 Then
                Dim iResponse = ""
                If sImpType = "ANNEXUREII" Then
                    ' For ANNEXUREII only OK is offered, so the creation step below runs only for
                    ' the other import types, and only when the answer is Yes.
                    iResponse = ShowMessage("Some of the records could not be imported. Please create employee first in data bank and import again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                Else
                    iResponse = ShowMessage("Some Deductee are not present. Do you want to import Deductee first?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                End If

                If iResponse = vbYes Then
                    ' The leftover rows, limited to the columns chosen above, become the new data
                    ' bank entries.
                    CreateDataBankFromAnnexures(dt)
                    ShowMessage("Deductees are created in Databank. Please verify Deductee Data after import.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    If sImpType <> "FDUSERSDATA" Then
                        ' The form is reloaded afterwards, except for FDUSERSDATA imports.
                        Load_Form()
                    End If
                End If
            End If
        End If
    End Sub

End Class
