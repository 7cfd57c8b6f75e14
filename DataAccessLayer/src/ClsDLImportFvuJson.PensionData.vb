' Converts one deductee row of an imported FVU file, already split into the string array emitems,
' into a pension-details entry and, where needed, a deductee entry in the in-memory DatasetFVUJson
' lists. Every pension entry is written twice, once to EmployeePensionDetailsList and once to
' EmployeePensionDetailsRevisedList, and both are reached through the same index, so the two lists
' must stay in step. The deductee is looked up first in the ddmaster table, then in the in-memory
' deductee lists, and is created only when neither search finds it. A row whose deductee already
' has pension details for FileFinYear in pensionmaster is removed again. The method reads and
' advances class-level state such as FileFinYear, FileQuarter, DeducteeCode, DeducteeAutonumber
' and recipienttype, and passes the same Pensionid to the landlord, lender, superannuation and
' exempt-allowance readers.
Imports DataAccessLayer.ModCommon
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Math
Imports GenricClass
Imports Newtonsoft.Json
Partial Public Class ClsDLImportFvuJson

    ''' <summary>
    ''' Returns True only when the row was kept and every step ran without an exception. It returns
    ''' False both for a pension already present in pensionmaster and for any caught exception.
    ''' Pensionid is ByRef: its incoming value becomes the Pensionid of both new entries and is
    ''' passed on to the child readers, and it is set to an empty string when the row is dropped as
    ''' already present. Orgid is copied to every entry created here.
    ''' </summary>
    Function getPensionData(emitems() As String, Orgid As String, ByRef Pensionid As String) As Boolean
        ' FileQuarter values 'Q1' to 'Q4' map to 1 to 4. Any other value leaves currquarter at 0,
        ' which is then stored as the Quarter of revised deductee entries and handed to the
        ' matching helpers.
        Dim currquarter As Int32
        Try
            Select Case FileQuarter
                Case "Q1"
                    currquarter = 1
                Case "Q2"
                    currquarter = 2
                Case "Q3"
                    currquarter = 3
                Case "Q4"
                    currquarter = 4
            End Select

            ' Set first so that the early Exit Function for an existing pension and the Catch path
            ' both return False; only the final assignment near the end makes it True.
            getPensionData = False

            ' The list may be Nothing before the first row of an import, so it is created here on
            ' demand; later rows append to it.
            If IsNothing(DatasetFVUJson.EmployeePensionDetailsList) Then
                DatasetFVUJson.EmployeePensionDetailsList = New List(Of etdsFvuDataSet.EmployeePensionDetails)()
            End If
            ' The GUID from the initializer is overwritten a few lines below by the caller's
            ' Pensionid, so the entry ends up keyed by the value the caller passed in.
            DatasetFVUJson.EmployeePensionDetailsList.Add(New etdsFvuDataSet.EmployeePensionDetails() With {.Pensionid = Guid.NewGuid.ToString})

            ' p is the index of the entry just appended. It is also used to index
            ' EmployeePensionDetailsRevisedList, so both lists must have the same length when this
            ' runs; every path below adds to or removes from both lists together to keep that
            ' true.
            Dim p = DatasetFVUJson.EmployeePensionDetailsList.Count - 1
            DatasetFVUJson.EmployeePensionDetailsList(p).Orgid = Orgid
            DatasetFVUJson.EmployeePensionDetailsList(p).Orgid = Orgid
            DatasetFVUJson.EmployeePensionDetailsList(p).Pensionid = Pensionid

            DatasetFVUJson.EmployeePensionDetailsList(p).FinYear = FileFinYear
            ' Every entry created in this method, pension or deductee, gets RecordFlag 'O' and an
            ' empty PanUpdateFlag; the repeated assignments further down store the same values
            ' again.
            DatasetFVUJson.EmployeePensionDetailsList(p).RecordFlag = "O"
            DatasetFVUJson.EmployeePensionDetailsList(p).PanUpdateFlag = ""
            ' Val takes the leading numeric part of the text and yields 0 for empty or non-numeric
            ' text, so a blank column becomes 0 instead of raising an error.
            DatasetFVUJson.EmployeePensionDetailsList(p).PanCountUpdate = Val(emitems(31))
            ' FVUMode is copied as text from column 4 of the row.
            DatasetFVUJson.EmployeePensionDetailsList(p).FVUMode = emitems(4)
            ' Created on demand like the main list. The entry appended next lands at index p only
            ' because the two lists had equal length before this row.
            If IsNothing(DatasetFVUJson.EmployeePensionDetailsRevisedList) Then
                DatasetFVUJson.EmployeePensionDetailsRevisedList = New List(Of etdsFvuDataSet.EmployeePensionDetailsRevised)()
            End If
            DatasetFVUJson.EmployeePensionDetailsRevisedList.Add(New etdsFvuDataSet.EmployeePensionDetailsRevised() With {.Pensionid = Guid.NewGuid.ToString})
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Orgid = Orgid
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Pensionid = Pensionid
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).FinYear = FileFinYear
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).RecordFlag = "O"
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanUpdateFlag = ""
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanCountUpdate = Val(emitems(31))
            ' PanNoRv exists only on the revised entry and holds the PAN column exactly as read.
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanNoRv = emitems(6)
            ' Columns 34, 35, 37 and 36 feed fld6II, PrvEmpAmt, PrvTaxDed and TotTaxDed in that
            ' order, so TotTaxDed reads column 36 and PrvTaxDed reads column 37.
            DatasetFVUJson.EmployeePensionDetailsList(p).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeePensionDetailsList(p).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeePensionDetailsList(p).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeePensionDetailsList(p).TotTaxDed = Val(emitems(36))
            ' A trimmed value longer than one character is replaced by 'N'; a single character or
            ' an empty value is stored unchanged. For example 'Y' stays 'Y' and 'YES' becomes 'N'.
            ' A row with fewer than 39 columns makes emitems(38) throw, which the outer Catch
            ' turns into a False result.
            DatasetFVUJson.EmployeePensionDetailsList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))

            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).TotTaxDed = Val(emitems(36))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(p).FVUMode = emitems(4)
            ' dr1, employeeCode, existingDeducteeCode and SrNo carry the result of the ddmaster
            ' lookup; they keep their empty or zero defaults when ddmaster has no rows or no row
            ' matches.
            Dim dr1() As System.Data.DataRow
            Dim employeeCode As String = ""
            Dim existingDeducteeCode As Int64
            Dim SrNo As Int32
            dr1 = Nothing
            ' An empty ddmaster table skips the lookup entirely, leaving employeeCode empty so
            ' that the in-memory lists are searched next.
            If (ddmaster.Tables(0).Rows.Count = 0) Then
            Else
                ' When the PAN column holds one of these three placeholder values, the filter also
                ' requires the PanRefNumber from column 7 if that column is non-empty. Otherwise
                ' the name and the PAN alone decide the match, exactly as for an ordinary PAN.
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or
               emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        ' Single quotes in the name are doubled so that it forms a valid literal
                        ' in the DataTable.Select filter. The two Replace calls shorten runs of
                        ' spaces: two or three spaces become one, while four become two; for
                        ' example 'RAM    LAL' with four spaces becomes 'RAM  LAL'.
                        dr1 = ddmaster.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'and PanRefNumber='" & emitems(7) & "'")
                    Else
                        dr1 = ddmaster.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'")
                    End If
                Else
                    dr1 = ddmaster.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'")
                End If
                ' When several rows match, only the first one is used.
                If dr1.Length > 0 Then
                    ' The DeducteeID becomes the Empid of both pension entries and is also the key
                    ' for the pensionmaster check further down.
                    employeeCode = dr1(0)("DeducteeID")
                    existingDeducteeCode = dr1(0)("DeducteeCode")
                    ' A null AutoNumber in the table becomes 0. SrNo is later stored as the
                    ' AutoNumber of a revised deductee entry if one has to be created in the Else
                    ' branch below.
                    SrNo = IIf(IsDBNull(dr1(0)("AutoNumber")), 0, dr1(0)("AutoNumber"))

                    ' The amount and flag fields are written again with the same columns as above,
                    ' now alongside the matched Empid.
                    DatasetFVUJson.EmployeePensionDetailsList(p).Empid = employeeCode
                    DatasetFVUJson.EmployeePensionDetailsList(p).RecordFlag = "O"
                    DatasetFVUJson.EmployeePensionDetailsList(p).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Empid = employeeCode
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).RecordFlag = "O"
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanNoRv = emitems(6)
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeePensionDetailsList(p).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeePensionDetailsList(p).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeePensionDetailsList(p).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeePensionDetailsList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                Else
                    ' With no match in ddmaster the values are reset explicitly, and the empty
                    ' employeeCode sends control to the in-memory search below.
                    employeeCode = ""
                    existingDeducteeCode = 0
                    SrNo = 0
                End If
            End If
            ' employeeCode is still empty when ddmaster was empty or had no match; the deductee is
            ' then searched in DeducteeMasterList. Otherwise the deductee exists in ddmaster and
            ' only the revised list is checked, in the Else branch.
            If employeeCode = "" Then
                ' ddlist is handed to the DataLists instance together with the row and the quarter
                ' number. After the ForEach walk over DeducteeMasterList, its entries are read as
                ' the in-memory matches.
                Dim ddlist As New List(Of etdsFvuDataSet.DeducteeMaster)
                ddlist = New List(Of etdsFvuDataSet.DeducteeMaster)()
                Dim ddl = New DataLists(emitems, ddlist, currquarter)
                ' The choice of List1, List2 or List3 follows the same three cases as the ddmaster
                ' filter: a placeholder PAN with a reference number, a placeholder PAN without
                ' one, and any other PAN.
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or
            emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        DatasetFVUJson.DeducteeMasterList.ForEach(AddressOf ddl.List1)
                    Else
                        DatasetFVUJson.DeducteeMasterList.ForEach(AddressOf ddl.List2)
                    End If
                Else
                    DatasetFVUJson.DeducteeMasterList.ForEach(AddressOf ddl.List3)
                End If

                ' A match is read as a deductee added by an earlier row of this import. Its
                ' entries are reached by position: AutoNumber k is expected at index k-1 in both
                ' DeducteeMasterList and DeducteeMasterRevisedList, so AutoNumber 5, for example,
                ' is read at index 4.
                If ddlist.Count > 0 Then
                    DatasetFVUJson.EmployeePensionDetailsList(p).Empid = ddlist(0).DeducteeID
                    ' Gender is 1 when column 9 is 'W' and 0 for any other value.
                    DatasetFVUJson.DeducteeMasterList(ddlist(0).AutoNumber - 1).Gender = IIf(emitems(9) = "W", 1, 0)
                    ' DateofBirth gets a fixed date chosen by column 9: 'S' gives 01/01/1950 and
                    ' any other value gives 01/01/1980.
                    DatasetFVUJson.DeducteeMasterList(ddlist(0).AutoNumber - 1).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    ' Column 10 is expected to hold eight digits, and two dashes are inserted. For
                    ' example '01042020' becomes '01-042020' and then '01-04-2020', which CDate
                    ' parses under the current culture. A value that is too short or is not a date
                    ' makes Insert or CDate throw, and control ends in the outer Catch.
                    DatasetFVUJson.DeducteeMasterList(ddlist(0).AutoNumber - 1).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    ' Column 11 becomes RetirementDate through the same dash insertion and CDate
                    ' parsing as the joining date.
                    DatasetFVUJson.DeducteeMasterList(ddlist(0).AutoNumber - 1).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterList(ddlist(0).AutoNumber - 1).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.DeducteeMasterList(ddlist(0).AutoNumber - 1).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterList(ddlist(0).AutoNumber - 1).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterList(ddlist(0).AutoNumber - 1).DNameFlag = ""
                    DatasetFVUJson.EmployeePensionDetailsList(p).RecordFlag = "O"
                    DatasetFVUJson.EmployeePensionDetailsList(p).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeePensionDetailsList(p).PanCountUpdate = Val(emitems(31))

                    ' The revised deductee entry at the same position gets the same gender, dates
                    ' and flags as the main entry, plus the Quarter number of this file.
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Empid = ddlist(0).DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(ddlist(0).AutoNumber - 1).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(ddlist(0).AutoNumber - 1).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(ddlist(0).AutoNumber - 1).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(ddlist(0).AutoNumber - 1).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(ddlist(0).AutoNumber - 1).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(ddlist(0).AutoNumber - 1).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(ddlist(0).AutoNumber - 1).DNameFlag = ""
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanNoRv = emitems(6)
                    DatasetFVUJson.DeducteeMasterRevisedList(ddlist(0).AutoNumber - 1).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.DeducteeMasterRevisedList(ddlist(0).AutoNumber - 1).Quarter = currquarter
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeePensionDetailsList(p).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeePensionDetailsList(p).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeePensionDetailsList(p).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeePensionDetailsList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).FVUMode = emitems(4)
                Else
                    ' No deductee was found anywhere, so a new one is created with a fresh GUID as
                    ' its DeducteeID. The GUID also becomes employeeCode and the Empid of both
                    ' pension entries.
                    Dim sno As Int32
                    employeeCode = Guid.NewGuid.ToString
                    ' DeducteeMasterList may be Nothing before the first new deductee is added, so
                    ' it is created here on demand.
                    If IsNothing(DatasetFVUJson.DeducteeMasterList) Then
                        DatasetFVUJson.DeducteeMasterList = New List(Of etdsFvuDataSet.DeducteeMaster)()
                    End If
                    DatasetFVUJson.DeducteeMasterList.Add(New etdsFvuDataSet.DeducteeMaster() With {.DeducteeID = employeeCode})

                    ' recipienttype is a class-level value. This path sets it to 0 before storing
                    ' it as RecptType on both new deductee entries.
                    recipienttype = 0
                    ' sno is the index of the entry just added to DeducteeMasterList. srnum below
                    ' plays the same role for the revised list, and each index is taken from its
                    ' own list's count.
                    sno = DatasetFVUJson.DeducteeMasterList.Count - 1

                    DatasetFVUJson.EmployeePensionDetailsList(p).Empid = employeeCode
                    DatasetFVUJson.DeducteeMasterList(sno).DeducteeID = employeeCode
                    DatasetFVUJson.DeducteeMasterList(sno).PAN = emitems(6)
                    ' FirstName is stored after the same quote doubling and space shortening as
                    ' the lookup filter, and is then passed through ReplaceExtraSpaces. A name
                    ' such as O'NEIL is therefore stored as O''NEIL.
                    DatasetFVUJson.DeducteeMasterList(sno).FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVUJson.DeducteeMasterList(sno).OrgID = Orgid
                    ' Both new deductee entries take the current DeducteeCode. The counter is
                    ' advanced only after both entries have been filled, so they share one code
                    ' and the next new deductee gets the following number.
                    DatasetFVUJson.DeducteeMasterList(sno).DeducteeCode = DeducteeCode
                    ' PanvalidFlag is the string 'True' when column 30 is 'Y' or empty, and
                    ' 'False' for any other value.
                    DatasetFVUJson.DeducteeMasterList(sno).PanvalidFlag = IIf(emitems(30) = "Y" Or
                emitems(30) = "", "True", "False")

                    DatasetFVUJson.DeducteeMasterList(sno).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.DeducteeMasterList(sno).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterList(sno).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterList(sno).DNameFlag = ""
                    If IsNothing(DatasetFVUJson.DeducteeMasterRevisedList) Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)()
                    End If
                    ' A revised deductee entry with the same DeducteeID is appended and then
                    ' addressed through srnum, the last position of that list.
                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised() With {.DeducteeID = employeeCode})

                    Dim srnum As Int32 = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Empid = employeeCode
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DeducteeID = employeeCode

                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PAN = emitems(6)
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).OrgID = Orgid
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DeducteeCode = DeducteeCode
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PanvalidFlag = IIf(emitems(30) = "Y" Or
                     emitems(30) = "", "True", "False")
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).Quarter = currquarter

                    ' Advancing the shared counter at this point, after both entries received its
                    ' value, gives the next deductee created by a later row the following code.
                    DeducteeCode += 1
                    DatasetFVUJson.DeducteeMasterList(sno).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterList(sno).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterList(sno).DeducteeID = DatasetFVUJson.DeducteeMasterList(sno).DeducteeID

                    DatasetFVUJson.DeducteeMasterList(sno).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterList(sno).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    ' New deductees get the fixed designation 'Not available', the current user as
                    ' both creator and last updater, and the time of import from Now() for both
                    ' timestamps.
                    DatasetFVUJson.DeducteeMasterList(sno).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterList(sno).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterList(sno).CreatedOn = Now()
                    DatasetFVUJson.DeducteeMasterList(sno).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterList(sno).LastUpdatedOn = Now()
                    DatasetFVUJson.DeducteeMasterList(sno).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterList(sno).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterList(sno).PanRefNumber = emitems(7)
                    ' AutoNumber comes from the class-level DeducteeAutonumber, which is advanced
                    ' at the end of this branch. The lookups at AutoNumber - 1 above read entries
                    ' back by this number, so it is expected to equal the entry's one-based
                    ' position in the lists.
                    DatasetFVUJson.DeducteeMasterList(sno).AutoNumber = DeducteeAutonumber
                    DatasetFVUJson.DeducteeMasterList(sno).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterList(sno).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterList(sno).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(srnum).DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).CreatedOn = Now()
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).LastUpdatedOn = Now()
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PanRefNumber = emitems(7)
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).AutoNumber = DeducteeAutonumber
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).Quarter = currquarter
                    ' Incremented only after both new entries have taken the current value, so the
                    ' main and revised entries carry the same AutoNumber.
                    DeducteeAutonumber += 1
                End If
            Else
                ' In this branch the deductee exists in ddmaster. Only DeducteeMasterRevisedList
                ' is searched, using datalistsRevised with the same three matching cases, and
                ' DeducteeMasterList is left unchanged.
                Dim ddlist As New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                ddlist = New List(Of etdsFvuDataSet.DeducteeMasterRevised)()
                Dim ddl = New datalistsRevised(emitems, ddlist, currquarter)
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or
            emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(AddressOf ddl.List1)
                    Else
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(AddressOf ddl.List2)
                    End If
                Else
                    DatasetFVUJson.DeducteeMasterRevisedList.ForEach(AddressOf ddl.List3)
                End If
                ' When no revised entry exists yet, one is built from the ddmaster data.
                ' employeeCode is the existing DeducteeID, DeducteeCode is existingDeducteeCode
                ' and AutoNumber is SrNo, so the class counters are neither used nor advanced on
                ' this path.
                If ddlist.Count <= 0 Then
                    Dim srnum As Int32
                    If IsNothing(DatasetFVUJson.DeducteeMasterRevisedList) Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)()
                    End If
                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised() With {.DeducteeID = employeeCode})
                    srnum = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Empid = employeeCode
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DeducteeID = employeeCode
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PAN = emitems(6)
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).OrgID = Orgid
                    ' existingDeducteeCode and SrNo come from the matched ddmaster row rather than
                    ' from the running class counters.
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DeducteeCode = existingDeducteeCode
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PanvalidFlag = IIf(emitems(30) = "Y" Or
                    emitems(30) = "", "True", "False")
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(srnum).DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).CreatedOn = Now()
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).LastUpdatedOn = Now()
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DeducteeType = EmployeeType
                    ' recipienttype is not reset on this path, so the stored value is whatever the
                    ' class field holds at this point.
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PanRefNumber = emitems(7)
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).AutoNumber = SrNo
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).DNameFlag = ""
                    ' Quarter is the number derived from FileQuarter at the top of the method.
                    DatasetFVUJson.DeducteeMasterRevisedList(srnum).Quarter = currquarter
                End If
            End If

            ' This is the duplicate check against pensionmaster: any row for this Empid and
            ' FileFinYear means the pension is already stored. For a deductee matched only in the
            ' in-memory list, employeeCode is still empty here, so the filter looks for Empid ''.
            dr1 = pensionmaster.Tables(0).Select("Empid='" & employeeCode & "' and finyear=" & FileFinYear)
            If dr1.Length > 0 Then
                DatasetFVUJson.EmployeePensionDetailsList(p).RecordFlag = "O"
                DatasetFVUJson.EmployeePensionDetailsList(p).PanUpdateFlag = ""
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).RecordFlag = "O"
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanUpdateFlag = ""
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanCountUpdate = Val(emitems(31))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).FVUMode = emitems(4)
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanNoRv = emitems(6)

                DatasetFVUJson.EmployeePensionDetailsList(p).fld6II = Val(emitems(34))
                DatasetFVUJson.EmployeePensionDetailsList(p).PrvEmpAmt = Val(emitems(35))
                DatasetFVUJson.EmployeePensionDetailsList(p).PrvTaxDed = Val(emitems(37))
                DatasetFVUJson.EmployeePensionDetailsList(p).TotTaxDed = Val(emitems(36))
                DatasetFVUJson.EmployeePensionDetailsList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))

                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld6II = Val(emitems(34))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvEmpAmt = Val(emitems(35))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvTaxDed = Val(emitems(37))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).TotTaxDed = Val(emitems(36))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))

                ' Both entries are removed at the same index p, which keeps the two pension lists
                ' in step. Because p was the last position in each list, no other entry's index
                ' changes.
                DatasetFVUJson.EmployeePensionDetailsList.RemoveAt(p)
                DatasetFVUJson.EmployeePensionDetailsRevisedList.RemoveAt(p)
                ' Clearing the ByRef Pensionid, together with the False result, tells the caller
                ' that no pension entry was kept for this row.
                Pensionid = ""
                clsloggerDAL.Clslogger.LogInfo("Pension Details of " & emitems(8) & "  Already Exixts")
                getPensionData = False
                Exit Function
            End If
            ' The two input layouts differ. For text-file imports many later columns sit one
            ' position lower than in the other layout; for example 66/67 stands for 68/69, and
            ' 75/76/77 stands for 76/77/78.
            If IsFVUImportFromTXT = True Then
                If FileFinYear >= 2018 Then
                    ' fld1a depends on the file year. From 2018 it is column 66 when columns 66
                    ' and 67 sum to more than 0, and otherwise column 11 minus column 34. For 2017
                    ' it is column 33, for 2007 to 2016 column 12, and before 2007 column 11
                    ' alone, because the FileFinYear >= 2013 test then yields 0. For example, in
                    ' 2019 with columns 66 and 67 empty, column 11 = 500000 and column 34 = 50000
                    ' give fld1a = 450000.
                    If Val(emitems(66)) + Val(emitems(67)) > 0 Then
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld1a = Val(emitems(66))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld1a = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                    End If
                ElseIf FileFinYear >= 2017 Then
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1a = Val(emitems(33))
                ElseIf FileFinYear >= 2007 Then
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1a = Val(emitems(12))
                Else
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1a = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                End If

                ' Only rows with more than 67 columns carry the later columns. From 2018 fld1b,
                ' fld1c and fld2 come from columns 67, 68 and 75; earlier years and shorter rows
                ' store 0.
                If emitems.Length > 67 Then
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1b = IIf(FileFinYear >= 2018, Val(emitems(67)), 0)
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1c = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld2 = IIf(FileFinYear >= 2018, Val(emitems(75)), 0)
                Else
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1b = 0
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1c = 0
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld2 = 0
                End If
                DatasetFVUJson.EmployeePensionDetailsList(p).fld4b = 0
                DatasetFVUJson.EmployeePensionDetailsList(p).fld4c = 0
                DatasetFVUJson.EmployeePensionDetailsList(p).fld6 = Val(emitems(16))
                ' From 2018, on the longer rows, fld7 adds column 76 to column 17, so 1000 and 250
                ' give 1250; in every other case it is column 17 alone.
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 Then
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld7 = Val(emitems(17)) + Val(emitems(76))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld7 = Val(emitems(17))
                    End If
                Else
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld7 = Val(emitems(17))
                End If
                DatasetFVUJson.EmployeePensionDetailsList(p).fld8 = Val(emitems(18))

                DatasetFVUJson.EmployeePensionDetailsList(p).fld10 = Val(emitems(21))
                DatasetFVUJson.EmployeePensionDetailsList(p).fld11 = Val(emitems(22))
                If FileFinYear >= 2018 Then
                    ' fld12 is column 23 minus column 77 only from 2018, on rows longer than 67
                    ' columns whose column 77 has fewer than 36 characters; for example 12500 and
                    ' '2500' give 10000. In every other case it is column 23, and non-numeric text
                    ' in column 77 subtracts 0 through Val.
                    If emitems.Length > 67 AndAlso emitems(77).Length < 36 Then
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld12 = Val(emitems(23)) - Val(emitems(77))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld12 = Val(emitems(23))
                    End If
                Else
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld12 = Val(emitems(23))
                End If

                ' surcharge, Ecess and fld13III come straight from columns 24 to 26, and fld15 to
                ' fld17 from columns 27 to 29. FLD16EDIT starts out equal to fld16.
                DatasetFVUJson.EmployeePensionDetailsList(p).surcharge = Val(emitems(24))
                DatasetFVUJson.EmployeePensionDetailsList(p).Ecess = Val(emitems(25))
                DatasetFVUJson.EmployeePensionDetailsList(p).fld13III = Val(emitems(26))


                DatasetFVUJson.EmployeePensionDetailsList(p).fld15 = Val(emitems(27))
                DatasetFVUJson.EmployeePensionDetailsList(p).fld16 = Val(emitems(28))
                DatasetFVUJson.EmployeePensionDetailsList(p).FLD16EDIT = Val(emitems(28))

                DatasetFVUJson.EmployeePensionDetailsList(p).fld17 = Val(emitems(29))

                ' The creation and last-update stamps both use the current user and Now() at the
                ' time of import.
                DatasetFVUJson.EmployeePensionDetailsList(p).Createdby = currentuser
                DatasetFVUJson.EmployeePensionDetailsList(p).Createdon = Now()
                DatasetFVUJson.EmployeePensionDetailsList(p).LastUpdatedby = currentuser
                DatasetFVUJson.EmployeePensionDetailsList(p).LastUpdatedon = Now()

                ' The empty Catch lets the row continue without a PensionKey if this assignment
                ' fails.
                Try
                    DatasetFVUJson.EmployeePensionDetailsList(p).PensionKey = emitems(38)

                Catch ex As Exception
                End Try
                ' sd_Fvu_lineno and sd_fvu_sdno keep columns 0 and 3 of the row as text, and
                ' sd_status starts at 0.
                DatasetFVUJson.EmployeePensionDetailsList(p).sd_Fvu_lineno = emitems(0)
                DatasetFVUJson.EmployeePensionDetailsList(p).sd_fvu_sdno = emitems(3)
                DatasetFVUJson.EmployeePensionDetailsList(p).sd_status = 0
                DatasetFVUJson.EmployeePensionDetailsList(p).FVUMode = emitems(4)
                DatasetFVUJson.EmployeePensionDetailsList(p).RecordFlag = "O"
                DatasetFVUJson.EmployeePensionDetailsList(p).PanUpdateFlag = ""
                DatasetFVUJson.EmployeePensionDetailsList(p).PanCountUpdate = Val(emitems(31))
                ' For text imports these four amounts are written again from columns 33, 34, 36
                ' and 35, replacing the values set earlier from columns 34, 35, 37 and 36.
                DatasetFVUJson.EmployeePensionDetailsList(p).fld6II = Val(emitems(33))
                DatasetFVUJson.EmployeePensionDetailsList(p).PrvEmpAmt = Val(emitems(34))
                DatasetFVUJson.EmployeePensionDetailsList(p).PrvTaxDed = Val(emitems(36))
                DatasetFVUJson.EmployeePensionDetailsList(p).TotTaxDed = Val(emitems(35))
                DatasetFVUJson.EmployeePensionDetailsList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                ' The revised entry gets the same derived amounts, computed again from the same
                ' columns under the same year rules as the main entry above.
                If FileFinYear >= 2018 Then
                    If Val(emitems(66)) + Val(emitems(67)) > 0 Then
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1a = Val(emitems(66))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1a = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                    End If
                ElseIf FileFinYear >= 2017 Then
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1a = Val(emitems(33))
                ElseIf FileFinYear >= 2007 Then
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1a = Val(emitems(12))
                Else
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1a = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                End If

                If emitems.Length > 67 Then
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1b = IIf(FileFinYear >= 2018, Val(emitems(67)), 0)
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1c = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld2 = IIf(FileFinYear >= 2018, Val(emitems(75)), 0)
                Else
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1b = 0
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1c = 0
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld2 = 0
                End If
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld4b = 0
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld4c = 0
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld6 = Val(emitems(16))

                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 Then
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld7 = Val(emitems(17)) + Val(emitems(76))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld7 = Val(emitems(17))
                    End If
                Else
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld7 = Val(emitems(17))
                End If
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld8 = Val(emitems(18))

                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld10 = Val(emitems(21))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld11 = Val(emitems(22))
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 AndAlso emitems(77).Length < 36 Then
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld12 = Val(emitems(23)) - Val(emitems(77))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld12 = Val(emitems(23))
                    End If
                Else
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld12 = Val(emitems(23))
                End If

                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).surcharge = Val(emitems(24))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Ecess = Val(emitems(25))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld13III = Val(emitems(26))

                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld15 = Val(emitems(27))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld16 = Val(emitems(28))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).FLD16EDIT = Val(emitems(28))

                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld17 = Val(emitems(29))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Createdby = currentuser
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Createdon = Now()
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).LastUpdatedby = currentuser
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).LastUpdatedon = Now()


                Try

                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PensionKey = emitems(38)
                Catch ex As Exception
                End Try
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).sd_Fvu_lineno = emitems(0)
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).sd_fvu_sdno = emitems(3)
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).sd_status = 0
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).RecordFlag = "O"
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanUpdateFlag = ""
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanCountUpdate = Val(emitems(31))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).FVUMode = emitems(4)
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanNoRv = emitems(6)
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld6II = Val(emitems(33))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvEmpAmt = Val(emitems(34))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvTaxDed = Val(emitems(36))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).TotTaxDed = Val(emitems(35))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                ' The child readers receive the same Pensionid that was stored on both pension
                ' entries. Landlord and lender data are read from 2016 on, and superannuation data
                ' from 2013 on.
                If FileFinYear >= 2016 Then
                    getLandLordData(emitems, Orgid, Pensionid)
                    getLenderData(emitems, Orgid, Pensionid)
                End If

                If FileFinYear >= 2013 Then
                    getSuperAnnuationData(emitems, Orgid, Pensionid)
                End If
                ' From 2018, on rows longer than 67 columns whose column 77 has fewer than 20
                ' characters, HPIncome takes column 17, OtherSource1922B takes column 76 and
                ' Rebate87A takes the raw text of column 77. Exempt-allowance data is then read as
                ' well.
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 AndAlso emitems(77).Length < 20 Then
                        DatasetFVUJson.EmployeePensionDetailsList(p).HPIncome = Val(emitems(17))
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).HPIncome = Val(emitems(17))
                        DatasetFVUJson.EmployeePensionDetailsList(p).OtherSource1922B = Val(emitems(76))
                        DatasetFVUJson.EmployeePensionDetailsList(p).Rebate87A = emitems(77)

                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).OtherSource1922B = Val(emitems(76))
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Rebate87A = emitems(77)

                        getExemptAllowanceData(emitems, Orgid, Pensionid)
                    End If
                End If

            Else
                ' In the non-text layout fld1a is column 12 minus column 35. From 2018, when
                ' columns 68 and 69 sum to more than 0, those two are subtracted as well; for
                ' example 600000, 50000, 20000 and 10000 give 520000, and with columns 68 and 69
                ' empty the result is 550000. Before 2013 the IIf yields 0 and fld1a is column 12
                ' alone.
                If FileFinYear >= 2018 Then
                    If Val(emitems(68)) + Val(emitems(69)) > 0 Then
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld1a = Val(emitems(12)) - (Val(emitems(35)) + Val(emitems(68)) + Val(emitems(69)))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld1a = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                    End If
                Else
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1a = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                End If

                ' Same shape as the text layout with every column one position higher: from 2018,
                ' on rows longer than 67 columns, fld1b, fld1c and fld2 come from columns 68, 69
                ' and 76; otherwise they are 0.
                If emitems.Length > 67 Then
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1b = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1c = IIf(FileFinYear >= 2018, Val(emitems(69)), 0)
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld2 = IIf(FileFinYear >= 2018, Val(emitems(76)), 0)
                Else
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1b = 0
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld1c = 0
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld2 = 0
                End If
                DatasetFVUJson.EmployeePensionDetailsList(p).fld4b = 0
                DatasetFVUJson.EmployeePensionDetailsList(p).fld4c = 0
                DatasetFVUJson.EmployeePensionDetailsList(p).fld6 = Val(emitems(16))
                ' fld7 adds column 77 here, where the text layout adds column 76.
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 Then
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld7 = Val(emitems(17)) + Val(emitems(77))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld7 = Val(emitems(17))
                    End If
                Else
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld7 = Val(emitems(17))
                End If

                DatasetFVUJson.EmployeePensionDetailsList(p).fld8 = Val(emitems(18))
                DatasetFVUJson.EmployeePensionDetailsList(p).fld10 = Val(emitems(21))
                DatasetFVUJson.EmployeePensionDetailsList(p).fld11 = Val(emitems(22))
                ' fld12 subtracts column 78 under the same length tests that the text layout
                ' applies to column 77.
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 AndAlso emitems(78).Length < 36 Then
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld12 = Val(emitems(23)) - Val(emitems(78))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsList(p).fld12 = Val(emitems(23))
                    End If
                Else
                    DatasetFVUJson.EmployeePensionDetailsList(p).fld12 = Val(emitems(23))
                End If

                DatasetFVUJson.EmployeePensionDetailsList(p).surcharge = Val(emitems(24))
                DatasetFVUJson.EmployeePensionDetailsList(p).Ecess = Val(emitems(25))
                DatasetFVUJson.EmployeePensionDetailsList(p).fld13III = Val(emitems(26))

                DatasetFVUJson.EmployeePensionDetailsList(p).fld15 = Val(emitems(27))
                DatasetFVUJson.EmployeePensionDetailsList(p).fld16 = Val(emitems(28))
                DatasetFVUJson.EmployeePensionDetailsList(p).FLD16EDIT = Val(emitems(28))

                DatasetFVUJson.EmployeePensionDetailsList(p).fld17 = Val(emitems(29))

                DatasetFVUJson.EmployeePensionDetailsList(p).Createdby = currentuser
                DatasetFVUJson.EmployeePensionDetailsList(p).Createdon = Now()
                DatasetFVUJson.EmployeePensionDetailsList(p).LastUpdatedby = currentuser
                DatasetFVUJson.EmployeePensionDetailsList(p).LastUpdatedon = Now()
                ' As in the text layout, a failed PensionKey assignment is ignored and the row
                ' continues.
                Try

                    DatasetFVUJson.EmployeePensionDetailsList(p).PensionKey = emitems(38)
                Catch ex As Exception
                End Try
                DatasetFVUJson.EmployeePensionDetailsList(p).sd_Fvu_lineno = emitems(0)
                DatasetFVUJson.EmployeePensionDetailsList(p).sd_fvu_sdno = emitems(3)
                DatasetFVUJson.EmployeePensionDetailsList(p).sd_status = 0
                DatasetFVUJson.EmployeePensionDetailsList(p).FVUMode = emitems(4)
                DatasetFVUJson.EmployeePensionDetailsList(p).RecordFlag = "O"
                DatasetFVUJson.EmployeePensionDetailsList(p).PanUpdateFlag = ""
                DatasetFVUJson.EmployeePensionDetailsList(p).PanCountUpdate = Val(emitems(31))


                ' The revised entry repeats the non-text calculations with identical columns and
                ' year rules.
                If FileFinYear >= 2018 Then
                    If Val(emitems(68)) + Val(emitems(69)) > 0 Then
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1a = Val(emitems(12)) - (Val(emitems(35)) + Val(emitems(68)) + Val(emitems(69)))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1a = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                    End If
                Else
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1a = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                End If

                If emitems.Length > 67 Then
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1b = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1c = IIf(FileFinYear >= 2018, Val(emitems(69)), 0)
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld2 = IIf(FileFinYear >= 2018, Val(emitems(76)), 0)
                Else
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1b = 0
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld1c = 0
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld2 = 0
                End If
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld4b = 0
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld4c = 0
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld6 = Val(emitems(16))

                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 Then
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld7 = Val(emitems(17)) + Val(emitems(77))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld7 = Val(emitems(17))
                    End If
                Else
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld7 = Val(emitems(17))
                End If

                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld8 = Val(emitems(18))

                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld10 = Val(emitems(21))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld11 = Val(emitems(22))

                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 AndAlso emitems(78).Length < 36 Then
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld12 = Val(emitems(23)) - Val(emitems(78))
                    Else
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld12 = Val(emitems(23))
                    End If
                Else
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld12 = Val(emitems(23))
                End If

                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).surcharge = Val(emitems(24))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Ecess = Val(emitems(25))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld13III = Val(emitems(26))

                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld15 = Val(emitems(27))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld16 = Val(emitems(28))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).FLD16EDIT = Val(emitems(28))

                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld17 = Val(emitems(29))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Createdby = currentuser
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Createdon = Now()
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).LastUpdatedby = currentuser
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).LastUpdatedon = Now()
                Try

                    DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PensionKey = emitems(38)
                Catch ex As Exception
                End Try
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).sd_Fvu_lineno = emitems(0)
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).sd_fvu_sdno = emitems(3)
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).sd_status = 0
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).RecordFlag = "O"
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanUpdateFlag = ""
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanCountUpdate = Val(emitems(31))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).FVUMode = emitems(4)
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanNoRv = emitems(6)
                ' In this layout the four amounts are set once more from columns 34, 35, 37 and
                ' 36, the same columns used near the top of the method.
                DatasetFVUJson.EmployeePensionDetailsList(p).fld6II = Val(emitems(34))
                DatasetFVUJson.EmployeePensionDetailsList(p).PrvEmpAmt = Val(emitems(35))
                DatasetFVUJson.EmployeePensionDetailsList(p).PrvTaxDed = Val(emitems(37))
                DatasetFVUJson.EmployeePensionDetailsList(p).TotTaxDed = Val(emitems(36))
                DatasetFVUJson.EmployeePensionDetailsList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).fld6II = Val(emitems(34))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvEmpAmt = Val(emitems(35))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PrvTaxDed = Val(emitems(37))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).TotTaxDed = Val(emitems(36))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(p).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                If FileFinYear >= 2016 Then
                    getLandLordData(emitems, Orgid, Pensionid)
                    getLenderData(emitems, Orgid, Pensionid)
                End If

                ' Here superannuation data also requires at least 58 columns, a test the text
                ' layout does not make.
                If FileFinYear >= 2013 And emitems.Length >= 58 Then
                    getSuperAnnuationData(emitems, Orgid, Pensionid)
                End If
                If FileFinYear >= 2018 Then
                    ' Same as the text layout, except that column 77 feeds OtherSource1922B and
                    ' column 78 feeds Rebate87A and the length test.
                    If emitems.Length > 67 AndAlso emitems(78).Length < 20 Then
                        DatasetFVUJson.EmployeePensionDetailsList(p).HPIncome = Val(emitems(17))
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).HPIncome = Val(emitems(17))
                        DatasetFVUJson.EmployeePensionDetailsList(p).OtherSource1922B = Val(emitems(77))
                        DatasetFVUJson.EmployeePensionDetailsList(p).Rebate87A = emitems(78)

                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).OtherSource1922B = Val(emitems(77))
                        DatasetFVUJson.EmployeePensionDetailsRevisedList(p).Rebate87A = emitems(78)

                        getExemptAllowanceData(emitems, Orgid, Pensionid)
                    End If
                End If
            End If
            ' Reached only when no exception occurred and the row was not dropped as a duplicate.
            getPensionData = True
        Catch ex As Exception
            ' Any exception, including a missing column or an unparsable date, is passed to the
            ' logger and the function returns False. Entries already appended to the lists for
            ' this row are not removed here.
            clsloggerDAL.getErrorMsg(ex)
        End Try
        Return getPensionData
    End Function
End Class
