Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' Revised-only counterpart of getPensionData, as getSalaryDataRevised is of getSalaryData: used
    ''' for a Q4 "94P" line when the organisation already exists in the revised tables. The payee is
    ''' matched in the stored master (ddmasterRevised), then among this import's DeducteeMasterRevised
    ''' rows, and a DeducteeMasterRevised row is added when the import does not hold it yet. A payee
    ''' that already has a revised pension row for the year (pensionmasterRevised) adds no pension
    ''' row: Salaryid is cleared and False returned. Otherwise one EmployeePensionDetailsRevised row
    ''' is added with the amounts at the positions getPensionData reads. A blank Salaryid (no stored
    ''' row for this line) gets a new key, handed back to the caller for the lines that follow.
    ''' </summary>
    Public Function getPensionDataRevised(ByVal emitems() As String, ByVal Orgid As String, ByRef Salaryid As String) As Boolean
        getPensionDataRevised = False
        Try
            ' Q1..Q4 give 1..4; any other FileQuarter gives 0, as in the sibling getters.
            Dim qtr As Integer = Array.IndexOf(New String() {"Q1", "Q2", "Q3", "Q4"}, FileQuarter) + 1
            Dim pan As String = emitems(7)
            Dim byNamePan As String = "FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & pan.Replace("'", "''") & "'"
            Dim EmpId As String = ""
            Dim code As Long = DeducteeCode
            Dim autono As Long = DeducteeAutonumber

            Dim found() As DataRow = ddmasterRevised.Tables(0).Select(byNamePan)
            If found.Length > 0 Then
                ' Stored payee: keep its id, code and AutoNumber, and look for its copy in this import.
                EmpId = found(0)("DeducteeID")
                code = found(0)("DeducteeCode")
                autono = IIf(IsDBNull(found(0)("AutoNumber")), 0, found(0)("AutoNumber"))
                found = DatasetFVU.Tables("DeducteeMasterRevised").Select("DeducteeID='" & EmpId.Replace("'", "''") & "'")
            ElseIf pan = "PANNOTAVBL" Or pan = "PANAPPLIED" Or pan = "PANINVALID" Then
                ' Payees added by the pension getters keep the placeholder in PanRefNumber too.
                found = DatasetFVU.Tables("DeducteeMasterRevised").Select(byNamePan & " and PanRefNumber='" & pan & "'")
            Else
                found = DatasetFVU.Tables("DeducteeMasterRevised").Select(byNamePan)
            End If

            If found.Length > 0 Then
                EmpId = found(0)("DeducteeID")
            Else
                If EmpId = "" Then
                    ' A new payee takes the next code and AutoNumber of this import.
                    EmpId = Guid.NewGuid.ToString
                    DeducteeCode += 1
                    DeducteeAutonumber += 1
                End If
                recipienttype = 0
                Dim dm As DataRow = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Add()
                dm("DeducteeID") = EmpId
                dm("PAN") = pan
                dm("FirstName") = ReplaceExtraSpaces(emitems(8))
                dm("Orgid") = Orgid
                dm("DeducteeCode") = code
                dm("AutoNumber") = autono
                dm("PanRefNumber") = pan
                dm("Designation") = "Not available"
                dm("DeducteeType") = EmployeeType
                dm("RecptType") = recipienttype
                dm("Createdby") = currentuser
                dm("Createdon") = Now
                dm("Lastupdatedby") = currentuser
                dm("LastUpdatedOn") = Now
                found = New DataRow() {dm}
            End If
            found(0)("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
            found(0)("Recordflag") = "O"
            found(0)("PanUpdateflag") = ""
            found(0)("DNameflag") = ""
            found(0)("Quarter") = qtr

            If pensionmasterRevised.Tables(0).Select("Empid='" & EmpId.Replace("'", "''") & "' and finyear=" & FileFinYear).Length > 0 Then
                Salaryid = ""
                clsloggerDAL.Clslogger.LogInfo("Pension Details of " & emitems(8) & "  Already Exixts")
                Exit Function
            End If

            If Salaryid = "" Then Salaryid = Guid.NewGuid.ToString
            Dim tbl As DataTable = DatasetFVU.Tables("EmployeePensionDetailsRevised")
            Dim r As DataRow = tbl.NewRow()
            r("SalaryId") = Salaryid
            r("Orgid") = Orgid
            r("Empid") = EmpId
            r("Finyear") = FileFinYear
            ' getPensionData's layouts: the TXT line holds each amount two places earlier
            ' (fld1a at 9 instead of 11, SalaryKey at 10 instead of 12).
            Dim t As Integer = IIf(IsFVUImportFromTXT, 2, 0)
            r("fld1a") = Val(emitems(11 - t))
            r("regime115BAC") = IIf(FileFinYear >= 2023, IIf(emitems(10 - t) = "Y", "N", "Y"), emitems(10 - t))
            Dim cols() As String = {"fld6", "fld7", "OtherSource1922B", "fld8", "CapVI", "fld10", "fld11", "fld12", "Surcharge", "Ecess", "fld16", "fld13III", "fld17"}
            Dim pos() As Integer = {14, 15, 15, 16, 18, 20, 21, 22, 24, 25, 26, 27, 28}
            For i As Integer = 0 To cols.Length - 1
                r(cols(i)) = Val(emitems(pos(i) - t))
            Next
            r("OTH") = Val(emitems(20 - t)) - Val(emitems(18 - t))
            r("fld16edit") = Val(emitems(33))
            For Each c As String In New String() {"fld1b", "fld1c", "fld2", "fld4b", "fld4c"}
                r(c) = 0
            Next
            r("SalaryKey") = emitems(12 - t)
            r("sd_Fvu_lineno") = emitems(0)
            r("sd_fvu_sdno") = IIf(IsFVUImportFromTXT, emitems(3), emitems(6))
            r("sd_status") = 0
            r("Recordflag") = "O"
            r("PanUpdateflag") = ""
            r("FVUMode") = emitems(4).Trim
            r("PanNoRv") = pan
            ' From file year 2023 a field 10 longer than one character means "Y", before it "N".
            r("PanFur") = IIf((emitems(10).Trim.Length > 1) = (FileFinYear >= 2023), "Y", "N")
            r("Createdby") = currentuser
            r("Createdon") = Now
            r("LastUpdatedby") = currentuser
            r("LastUpdatedon") = Now
            tbl.Rows.Add(r)
            getPensionDataRevised = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

End Class
