' Turns one split pension record into an entry in the in-memory revised pension list and links it
' to a deductee entry, creating or updating that deductee as needed. The deductee is first sought
' in the first table of ddmasterRevised, then in DatasetFVUJson.DeducteeMasterRevisedList. If
' pensionmasterRevised already holds a row for that deductee and FileFinYear, the new pension
' entry is dropped again. Otherwise amounts are mapped by field position, some depending on
' FileFinYear and array length, and the land-lord, lender, superannuation and exempt-allowance
' readers are called for the same record. It relies on shared class state set beforehand,
' including FileQuarter, FileFinYear, the DeducteeCode and DeducteeAutonumber counters,
' currentuser and EmployeeType.
Imports DataAccessLayer.ClsDLTDSStatements
Imports DataAccessLayer.DatasetFVU
Imports DataAccessLayer.MasterHelp
Imports GenricClass
Imports Newtonsoft.Json

Partial Public Class ClsDLImportFvuJson

    ''' <summary>
    ''' Returns True once the pension entry and its deductee are in place. It returns False, and
    ''' clears Pensionid through ByRef, when a pension row for that deductee and year already
    ''' exists. On any exception it logs, removes the half-built entry and falls through to the
    ''' Boolean default, False. emitems is indexed by fixed positions up to 38 without checks, and
    ''' positions 68 to 78 only behind length guards.
    ''' </summary>
    Public Function getPensionDataRevised(ByVal emitems() As String, ByVal Orgid As String, ByRef Pensionid As String) As Boolean
        ' Declared outside the Try so the Catch block can find and remove the entry this call
        ' added.
        Dim PensionEntry As etdsFvuDataSet.EmployeePensionDetailsRevised = Nothing
        Try

            Dim result As Boolean = False
            Dim Quarter As Integer
            Dim resultdeductee() As DataRow
            Dim deducteeCodeValue As Integer
            Dim DeducteeAutoNo As Integer
            Dim deducteeid As String
            Dim DeducteeLastIndex As Integer
            Dim resultpension() As DataRow

            ' Maps the shared FileQuarter text to a number for the deductee Quarter field; any
            ' value other than Q1 to Q4 leaves Quarter at 0.
            Select Case FileQuarter
                Case "Q1"
                    Quarter = 1
                Case "Q2"
                    Quarter = 2
                Case "Q3"
                    Quarter = 3
                Case "Q4"
                    Quarter = 4
            End Select

            ' The list may not exist on the first record of an import, so it is created lazily
            ' here.
            If DatasetFVUJson.EmployeePensionDetailsRevisedList Is Nothing Then
                DatasetFVUJson.EmployeePensionDetailsRevisedList = New List(Of etdsFvuDataSet.EmployeePensionDetailsRevised)()
            End If

            ' The pension entry is appended first and filled in place, so every later step reaches
            ' it through PensionLastIndex.
            DatasetFVUJson.EmployeePensionDetailsRevisedList.Add(New etdsFvuDataSet.EmployeePensionDetailsRevised() With {
                        .Orgid = Orgid
               })

            ' Count - 1 is the entry just added, e.g. after three earlier records the list holds
            ' four entries and the index is 3.
            Dim PensionLastIndex = DatasetFVUJson.EmployeePensionDetailsRevisedList.Count - 1
            PensionEntry = DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex)

            ' These fields are set before the deductee lookup and written again with the same
            ' sources in each later branch and after the duplicate check.
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Orgid = Orgid
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Pensionid = Pensionid
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).FinYear = FileFinYear
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).RecordFlag = "O"
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanUpdateFlag = ""
            ' Val reads a leading number and gives 0 for empty or non-numeric text, e.g. "12abc"
            ' gives 12 and "" gives 0.
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanCountUpdate = Val(emitems(31))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanNoRv = emitems(6)
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).TotTaxDed = Val(emitems(36))
            ' A value longer than one character after trimming becomes "N"; one character or empty
            ' is kept, so "Y" stays "Y" and "YES" becomes "N".
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).FVUMode = emitems(4)

            ' An empty deducteeid after this block means no ddmasterRevised row matched, or the
            ' table was empty, and drives the branch choice below.
            deducteeid = ""
            resultdeductee = Nothing

            ' With no rows in the first table there is nothing to filter, so the lookup falls
            ' straight through to the in-memory list.
            If ddmasterRevised.Tables(0).Rows.Count = 0 Then
            Else
                ' When the PAN field holds one of these placeholder values, name and PAN alone are
                ' not enough to single out a deductee, so a non-empty PAN reference number is
                ' added to the filter.
                Select Case emitems(6)
                    Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"

                        Select Case emitems(7)
                            Case ""

                                ' Single quotes in the name are doubled so the DataTable.Select
                                ' expression stays valid, and runs of two or three spaces shrink
                                ' to one before comparing, e.g. "A   B" becomes "A B".
                                resultdeductee = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "' ")

                            Case Else

                                resultdeductee = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "' and PanRefNumber='" & emitems(7) & "'")
                        End Select

                    Case Else
                        ' A real PAN is matched with name and PAN only, without the reference
                        ' number.
                        resultdeductee = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'")

                End Select

                ' Only the first matching row is used; its ID, code and AutoNumber are reused if
                ' the deductee must be re-added to the in-memory list below.
                If resultdeductee.Length > 0 Then

                    deducteeid = resultdeductee(0).Item("DeducteeID")
                    deducteeCodeValue = resultdeductee(0).Item("DeducteeCode")
                    DeducteeAutoNo = resultdeductee(0).Item("AutoNumber")

                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Empid = deducteeid
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).RecordFlag = "O"
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanNoRv = emitems(6)
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).FVUMode = emitems(4)

                Else
                    deducteeid = ""
                End If
            End If

            ' Second stage: the deductee was not found in ddmasterRevised, so it is sought in the
            ' in-memory list using the same name, PAN and reference rules, with names passed
            ' through ReplaceExtraSpaces.
            If deducteeid = "" Then

                Dim DeducteeMasterFiltered As New List(Of etdsFvuDataSet.DeducteeMasterRevised)()

                DeducteeMasterFiltered = New List(Of etdsFvuDataSet.DeducteeMasterRevised)()

                Select Case emitems(6)
                    Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"

                        Select Case emitems(7)
                            Case ""
                                ' Return inside the lambda only leaves the callback for the
                                ' current item, so every matching entry is collected and the first
                                ' is used.
                                DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(dm)

                                                                                     If dm.PAN = emitems(6) AndAlso dm.FirstName = ReplaceExtraSpaces(emitems(8)) Then

                                                                                         DeducteeMasterFiltered.Add(dm)
                                                                                         Return

                                                                                     End If

                                                                                 End Sub)

                            Case Else
                                DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(dm)

                                                                                     If dm.PAN = emitems(6) AndAlso dm.FirstName = ReplaceExtraSpaces(emitems(8)) AndAlso dm.PanRefNumber = emitems(7) Then

                                                                                         DeducteeMasterFiltered.Add(dm)
                                                                                         Return

                                                                                     End If

                                                                                 End Sub)
                        End Select

                    Case Else
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(dm)

                                                                             If dm.PAN = emitems(6) AndAlso dm.FirstName = ReplaceExtraSpaces(emitems(8)) Then

                                                                                 DeducteeMasterFiltered.Add(dm)
                                                                                 Return

                                                                             End If

                                                                         End Sub)
                End Select


                ' A deductee added earlier in this import is reused, and its fields are refreshed
                ' from the current record.
                If DeducteeMasterFiltered.Count > 0 Then

                    deducteeid = DeducteeMasterFiltered(0).DeducteeID
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Empid = DeducteeMasterFiltered(0).DeducteeID
                    ' Gender is 1 only when field 9 is "W", else 0; the birth date is one fixed
                    ' value when field 9 is "S" and another fixed value otherwise.
                    DeducteeMasterFiltered(0).Gender = IIf(emitems(9) = "W", 1, 0)
                    DeducteeMasterFiltered(0).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    ' Two dashes are inserted after the second and fourth characters, so an
                    ' eight-digit ddMMyyyy value becomes dd-MM-yyyy before CDate parses it by the
                    ' current culture; shorter text raises an exception and sends control to the
                    ' Catch.
                    DeducteeMasterFiltered(0).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DeducteeMasterFiltered(0).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))

                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).RecordFlag = "O"
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanUpdateFlag = ""
                    DeducteeMasterFiltered(0).RecordFlag = "O"
                    DeducteeMasterFiltered(0).PanUpdateFlag = ""
                    DeducteeMasterFiltered(0).DNameFlag = ""
                    DeducteeMasterFiltered(0).DeducteeID = deducteeid
                    ' The flag is stored as the text "True" when field 30 is "Y" or empty, and
                    ' "False" for anything else.
                    DeducteeMasterFiltered(0).PanvalidFlag = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    DeducteeMasterFiltered(0).PanCountUpdate = Val(emitems(31))
                    DeducteeMasterFiltered(0).Quarter = Quarter


                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanNoRv = emitems(6)
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).FVUMode = emitems(4)

                Else

                    ' No match in either place, so a new deductee entry is appended; its
                    ' DeducteeID is still the empty string at this point.
                    If DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)()
                    End If

                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised() With {
                                     .EmailId = deducteeid
                            })

                    ' recipienttype is a shared member reset to 0 here and stored below as
                    ' RecptType.
                    recipienttype = 0
                    DeducteeLastIndex = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Empid = deducteeid
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DeducteeID = deducteeid
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PAN = emitems(6)
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).FirstName = ReplaceExtraSpaces(emitems(8))
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).OrgID = Orgid
                    ' The shared DeducteeCode counter is stored and then advanced, e.g. if it
                    ' holds 101 this entry gets 101 and the next new deductee gets 102.
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DeducteeCode = DeducteeCode
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PanvalidFlag = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PanCountUpdate = Val(emitems(31))
                    DeducteeCode = DeducteeCode + 1
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).CreatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).LastUpdatedOn = Now
                    ' EmployeeType and currentuser come from class state set before this call.
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PanRefNumber = emitems(7)
                    ' DeducteeAutonumber follows the same pattern as DeducteeCode: store the
                    ' current value, then increment it after the entry is complete.
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).AutoNumber = DeducteeAutonumber

                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).Quarter = Quarter

                    DeducteeAutonumber += 1

                End If
            Else


                ' The deductee exists in ddmasterRevised, so the in-memory list is searched by its
                ' DeducteeID alone.
                Dim DeducteeMasterFiltered As New List(Of etdsFvuDataSet.DeducteeMasterRevised)()

                DeducteeMasterFiltered = New List(Of etdsFvuDataSet.DeducteeMasterRevised)()

                DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(dm)

                                                                     If dm.DeducteeID = deducteeid Then

                                                                         DeducteeMasterFiltered.Add(dm)
                                                                         Return

                                                                     End If

                                                                 End Sub)

                ' Found in the list: link the pension entry to it and refresh gender, dates, flags
                ' and quarter from the current record.
                If DeducteeMasterFiltered.Count > 0 Then

                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Empid = DeducteeMasterFiltered(0).DeducteeID
                    DeducteeMasterFiltered(0).Gender = IIf(emitems(9) = "W", 1, 0)
                    DeducteeMasterFiltered(0).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DeducteeMasterFiltered(0).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DeducteeMasterFiltered(0).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))

                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanNoRv = emitems(6)
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).RecordFlag = "O"
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanUpdateFlag = ""
                    DeducteeMasterFiltered(0).RecordFlag = "O"
                    DeducteeMasterFiltered(0).PanUpdateFlag = ""
                    DeducteeMasterFiltered(0).DNameFlag = ""
                    DeducteeMasterFiltered(0).PanCountUpdate = Val(emitems(31))
                    DeducteeMasterFiltered(0).Quarter = Quarter

                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).FVUMode = emitems(4)

                Else

                    If DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)()
                    End If

                    ' Not yet in the list: a new entry copies the DeducteeCode and AutoNumber read
                    ' from the ddmasterRevised row instead of advancing the shared counters, so
                    ' both sources keep the same numbers.
                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised())

                    recipienttype = 0
                    DeducteeLastIndex = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Empid = deducteeid
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DeducteeID = deducteeid
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PAN = emitems(6)
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).FirstName = ReplaceExtraSpaces(emitems(8))
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).OrgID = Orgid
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DeducteeCode = deducteeCodeValue
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PanvalidFlag = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).CreatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).LastUpdatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PanRefNumber = emitems(7)
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).AutoNumber = DeducteeAutoNo
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DeducteeLastIndex).Quarter = Quarter

                End If
            End If


            ' Checks for an existing pension row with this deductee ID and financial year;
            ' FileFinYear is concatenated unquoted, so finyear is compared as a number.
            resultpension = pensionmasterRevised.Tables(0).Select("Empid='" & deducteeid & "' and finyear=" & FileFinYear)
            If resultpension.Length > 0 Then
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).RecordFlag = "O"
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanUpdateFlag = ""
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld6II = Val(emitems(34))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvEmpAmt = Val(emitems(35))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvTaxDed = Val(emitems(37))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).TotTaxDed = Val(emitems(36))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).FVUMode = emitems(4)
                ' The entry appended at the start is removed here, so the fields set just above
                ' never reach the list.
                DatasetFVUJson.EmployeePensionDetailsRevisedList.RemoveAt(PensionLastIndex)
                ' Clearing the ByRef Pensionid lets the caller see that no pension entry was
                ' created for this record.
                Pensionid = ""
                clsloggerDAL.Clslogger.LogInfo("Pension Details of " & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "  Already Exixts")
                result = False
                Return result
            End If

            ' From 2018 on, when fields 68 and 69 exist and their sum is positive, both are taken
            ' off field 12 along with field 35, e.g. 500000 - (50000 + 2500 + 0) = 447500.
            If FileFinYear >= 2018 Then

                If emitems.Length > 69 AndAlso Val(emitems(68)) + Val(emitems(69)) > 0 Then
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld1a = Val(emitems(12)) - (Val(emitems(35)) + Val(emitems(68)) + Val(emitems(69))) '10E
                Else
                    ' Otherwise only field 35 is taken off, and only from 2013 on; before 2013
                    ' fld1a equals field 12.
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld1a = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0) '10E
                End If

            Else

                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld1a = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0) '10E

            End If

            ' IIf evaluates both of its arguments whatever the condition, so reading indexes 68,
            ' 69 and 76 must be guarded by the array length, not by the year test inside IIf.
            If emitems.Length > 76 Then
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld1b = IIf(FileFinYear >= 2018, Val(emitems(68)), 0) '16i
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld1c = IIf(FileFinYear >= 2018, Val(emitems(69)), 0) '16ii
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld2 = IIf(FileFinYear >= 2018, Val(emitems(76)), 0) '16iii
            Else
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld1b = 0
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld1c = 0
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld2 = 0
            End If

            ' fld4b and fld4c are always zero for records read through this method.
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld4b = 0
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld4c = 0
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld6 = Val(emitems(16))
            ' From 2018 on, with field 77 present, fld7 adds it to field 17, e.g. 20000 + 5000 =
            ' 25000; otherwise field 17 is used alone.
            If FileFinYear >= 2018 Then
                If emitems.Length > 77 Then
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld7 = Val(emitems(17)) + Val(emitems(77)) '19
                Else
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld7 = Val(emitems(17))
                End If
            Else

                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld7 = Val(emitems(17)) '19
            End If

            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld8 = Val(emitems(18))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld10 = Val(emitems(21))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld11 = Val(emitems(22)) '25
            ' From 2018 on, with field 78 present, it is subtracted from field 23, e.g. 60000 -
            ' 12500 = 47500; otherwise field 23 is used unchanged.
            If FileFinYear >= 2018 Then
                If emitems.Length > 78 Then
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld12 = Val(emitems(23)) - Val(emitems(78)) '27
                Else
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld12 = Val(emitems(23)) '27
                End If
            Else
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld12 = Val(emitems(23)) '27
            End If

            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).surcharge = Val(emitems(24))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Ecess = Val(emitems(25))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld13III = Val(emitems(26))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld15 = Val(emitems(27))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld16 = Val(emitems(28))
            ' FLD16EDIT starts with the same value as fld16.
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).FLD16EDIT = Val(emitems(28))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld17 = Val(emitems(29))

            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Createdby = currentuser
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Createdon = Now
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).LastUpdatedby = currentuser
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).LastUpdatedon = Now

            ' Any exception while setting PensionKey is caught and ignored, so the record
            ' continues and is still added.
            Try
                DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PensionKey = emitems(38)
            Catch ex As Exception

            End Try

            ' Fields 0 and 3 are stored as the source line and record numbers, with sd_status
            ' starting at 0.
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).sd_Fvu_lineno = emitems(0)
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).sd_fvu_sdno = emitems(3)
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).sd_status = 0
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).RecordFlag = "O"
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanUpdateFlag = ""
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanCountUpdate = Val(emitems(31))


            ' These fields are set once more from the same fields so the entry holds them whatever
            ' branch was taken above.
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanNoRv = emitems(6)
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).TotTaxDed = Val(emitems(36))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).PanFur = IIf(emitems(38).ToString().Trim().Length > 1, "N", emitems(38))
            DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).FVUMode = emitems(4)

            ' The child readers run only after the pension entry is complete and get the same
            ' emitems and Pensionid; land-lord and lender data from 2016, superannuation from
            ' 2013.
            If FileFinYear >= 2016 Then
                getLandLordDataRevised(emitems, Orgid, Pensionid)
                getLenderDataRevised(emitems, Orgid, Pensionid)
            End If

            If FileFinYear >= 2013 Then
                getSuperAnnuationDataRevised(emitems, Orgid, Pensionid)
            End If

            ' The 2018 extra fields and exempt allowances are read only when field 78 exists,
            ' which also guarantees fields 17 and 77.
            If FileFinYear >= 2018 Then
                If emitems.Length > 78 Then
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).HPIncome = Val(emitems(17))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).OtherSource1922B = Val(emitems(77))
                    DatasetFVUJson.EmployeePensionDetailsRevisedList(PensionLastIndex).Rebate87A = Val(emitems(78))
                    getExemptAllowanceRevisedData(emitems, Orgid, Pensionid)
                End If
            End If
            ' Reached only after the duplicate check passed and every mapping and child call
            ' finished without an exception.
            result = True
            Return result


        Catch ex As Exception
            ' After logging, the partly filled pension entry is removed by reference so the list
            ' keeps no half-built record; the function then returns False.
            clsloggerDAL.getErrorMsg(ex)
            If PensionEntry IsNot Nothing Then
                DatasetFVUJson.EmployeePensionDetailsRevisedList.Remove(PensionEntry)
            End If
        End Try


    End Function

End Class
