' Converts one employee's split import record into exemption rows and copies organization fields
' into collections held on DatasetFVUJson. getExemptAllowanceRevisedData reads positions 70 to 76
' of emitems. When FileFinYear is 2018 or later, it appends one EmployeeAllowancesRevised entry
' for each exemption amount it accepts, tagged with Orgid, salaryid and FileFinYear, and it
' creates the list on first use. FillDataWhileImporting writes a named field into the first
' organization row. It writes into both master lists while IsOrgExist is False, and only into the
' revised list otherwise. Both methods append to or overwrite state that persists across calls, so
' rows from earlier employees stay in the list.
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports GenricClass
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Partial Public Class ClsDLImportFvuJson
    ''' <summary>
    ''' Returns True when the whole method runs through and False when any exception is raised. Rows
    ''' appended before the exception stay in the shared list. emitems must reach at least index 76;
    ''' a shorter array throws on the first read, which the Catch block handles.
    ''' </summary>
    Function getExemptAllowanceRevisedData(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            ' Set before any work so that every exception path leaves the result as False.
            getExemptAllowanceRevisedData = False
            Dim travelDesc As String
            Dim gratuityDesc As String
            Dim pensionDesc As String
            Dim leaveDesc As String
            Dim rentDesc As String
            Dim otherDesc As String
            ' Each description is stored twice on its row, once as ExemptSection and once as
            ' AllDesc, next to a short section label.
            travelDesc = "Travel concession Or assistance under section 10(5)"
            gratuityDesc = "Death cum retirement gratuity under section 10(10)"
            pensionDesc = "Commuted value Of pension under section 10(10A)"

            leaveDesc = "Cash equivalent Of leave salary encashment under section 10(10AA)"
            rentDesc = "House rent allowance under section 10(13A)"

            otherDesc = "Amount Of any other exemption under section 10"
            ' sufr sums the parsed amounts of the five fixed-section rows (indexes 70 to 74). It
            ' is read only when choosing the amount for the "other exemption" row.
            Dim sufr As Decimal = 0
            Dim Serial As Integer = 0
            ' For earlier years no rows are produced, but the method still returns True.
            If FileFinYear >= 2018 Then
                ' Val reads the leading numeric part, so text such as "abc" gives 0 and the field
                ' is skipped. Because And does not short-circuit, Val("") is also evaluated and
                ' yields 0.
                If emitems(70) <> "" And Val(emitems(70)) > 0 Then
                    ' The list is created lazily here and in each later block, so whichever amount
                    ' comes first creates it.
                    If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                        DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)()
                    End If
                    DatasetFVUJson.EmployeeAllowancesRevisedList.Add(New etdsFvuDataSet.EmployeeAllowancesRevised With {
        .Rowid = System.Guid.NewGuid().ToString
        })
                    ' The list can already hold rows from earlier calls, so the new row is located
                    ' at Count - 1 rather than by a per-call counter.
                    Serial = DatasetFVUJson.EmployeeAllowancesRevisedList.Count - 1
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Orgid = Orgid
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Salaryid = salaryid
                    ' This replaces the GUID assigned in the initializer above, so the stored
                    ' Rowid is the one generated here.
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Rowid = System.Guid.NewGuid().ToString
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).FinYear = FileFinYear
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).ExemptSection = travelDesc
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Section = "Section 10(5)"
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllDesc = travelDesc
                    ' AllAmt receives the raw field text, not the parsed Val result, so formatting
                    ' such as "1500.00" is kept as imported.
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllAmt = emitems(70)
                    ' This is the first possible contributor, so a plain assignment gives the same
                    ' result as adding to the starting value of 0.
                    sufr = Val(emitems(70))
                End If
                ' Indexes 71 to 74 repeat the pattern for gratuity, pension commutation, leave
                ' encashment and house rent in that order, and each adds its parsed amount to
                ' sufr.
                If emitems(71) <> "" And Val(emitems(71)) > 0 Then
                    If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                        DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)()
                    End If
                    DatasetFVUJson.EmployeeAllowancesRevisedList.Add(New etdsFvuDataSet.EmployeeAllowancesRevised With {
        .Rowid = System.Guid.NewGuid().ToString
        })
                    Serial = DatasetFVUJson.EmployeeAllowancesRevisedList.Count - 1
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Orgid = Orgid
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Salaryid = salaryid
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Rowid = System.Guid.NewGuid().ToString
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).FinYear = FileFinYear
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).ExemptSection = gratuityDesc
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Section = "Section 10(10)"
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllDesc = gratuityDesc
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllAmt = emitems(71)
                    sufr = sufr + Val(emitems(71))
                End If
                If emitems(72) <> "" And Val(emitems(72)) > 0 Then
                    If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                        DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)()
                    End If
                    DatasetFVUJson.EmployeeAllowancesRevisedList.Add(New etdsFvuDataSet.EmployeeAllowancesRevised With {
        .Rowid = System.Guid.NewGuid().ToString
        })
                    Serial = DatasetFVUJson.EmployeeAllowancesRevisedList.Count - 1
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Orgid = Orgid
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Salaryid = salaryid
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Rowid = System.Guid.NewGuid().ToString
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).FinYear = FileFinYear
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).ExemptSection = pensionDesc
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Section = "Section 10(10A)"
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllDesc = pensionDesc
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllAmt = emitems(72)
                    sufr = sufr + Val(emitems(72))
                End If
                If emitems(73) <> "" And Val(emitems(73)) > 0 Then
                    If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                        DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)()
                    End If

                    DatasetFVUJson.EmployeeAllowancesRevisedList.Add(New etdsFvuDataSet.EmployeeAllowancesRevised With {
        .Rowid = System.Guid.NewGuid().ToString
        })
                    Serial = DatasetFVUJson.EmployeeAllowancesRevisedList.Count - 1
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Orgid = Orgid
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Salaryid = salaryid
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Rowid = System.Guid.NewGuid().ToString
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).FinYear = FileFinYear
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).ExemptSection = leaveDesc
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Section = "Section 10(10AA)"
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllDesc = leaveDesc
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllAmt = emitems(73)
                    sufr = sufr + Val(emitems(73))
                End If
                If emitems(74) <> "" And Val(emitems(74)) > 0 Then
                    If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                        DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)()
                    End If
                    DatasetFVUJson.EmployeeAllowancesRevisedList.Add(New etdsFvuDataSet.EmployeeAllowancesRevised With {
        .Rowid = System.Guid.NewGuid().ToString
        })
                    Serial = DatasetFVUJson.EmployeeAllowancesRevisedList.Count - 1
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Orgid = Orgid
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Salaryid = salaryid
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Rowid = System.Guid.NewGuid().ToString
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).FinYear = FileFinYear
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).ExemptSection = rentDesc
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Section = "Section 10(13A)"
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllDesc = rentDesc
                    DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllAmt = emitems(74)
                    sufr = sufr + Val(emitems(74))
                End If

                ' Index 76 decides which rule admits the "other exemption" row built from index
                ' 75. When 76 is positive, any non-empty 75 is accepted, even a zero. Otherwise 75
                ' must itself be positive.
                If Val(emitems(76)) > 0 Then
                    ' If index 75 is empty, no row is added, even when index 76 is positive.
                    If emitems(75) <> "" Then
                        If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)()
                        End If

                        DatasetFVUJson.EmployeeAllowancesRevisedList.Add(New etdsFvuDataSet.EmployeeAllowancesRevised With {
        .Rowid = System.Guid.NewGuid().ToString
        })
                        Serial = DatasetFVUJson.EmployeeAllowancesRevisedList.Count - 1
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Orgid = Orgid
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Salaryid = salaryid
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Rowid = System.Guid.NewGuid().ToString
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).FinYear = FileFinYear
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).ExemptSection = otherDesc
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Section = "Section 10"
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllDesc = otherDesc
                        ' Index 76 becomes the amount only when no fixed-section amount was
                        ' accepted and index 75 parses to zero. For example, with indexes 70 to 74
                        ' empty, 75 = "0" and 76 = "2500", sufr is 0 and AllAmt becomes "2500". If
                        ' 74 held "1000", sufr would be 1000 and AllAmt would take "0" from index
                        ' 75. A non-zero 75, such as "300", is always used as it stands.
                        If sufr <= 0 And Val(emitems(75)) = 0.0 And Val(emitems(76)) > 0 Then
                            DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllAmt = emitems(76)
                        Else
                            DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllAmt = emitems(75)
                        End If
                    End If
                Else
                    ' Without a positive index 76, only a positive index 75 yields the row, and
                    ' its text is stored unchanged.
                    If emitems(75) <> "" And Val(emitems(75)) > 0 Then
                        If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)()
                        End If

                        DatasetFVUJson.EmployeeAllowancesRevisedList.Add(New etdsFvuDataSet.EmployeeAllowancesRevised With {
        .Rowid = System.Guid.NewGuid().ToString
        })
                        Serial = DatasetFVUJson.EmployeeAllowancesRevisedList.Count - 1
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Orgid = Orgid
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Salaryid = salaryid
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Rowid = System.Guid.NewGuid().ToString
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).FinYear = FileFinYear
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).ExemptSection = otherDesc
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).Section = "Section 10"
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllDesc = otherDesc
                        DatasetFVUJson.EmployeeAllowancesRevisedList(Serial).AllAmt = emitems(75)
                    End If
                End If
            End If
            ' Also reached when the year check fails or no amount qualifies, so True means only
            ' that no exception occurred.
            getExemptAllowanceRevisedData = True
        Catch ex As Exception
            ' The exception is logged and not rethrown, so callers learn of the failure only
            ' through the False result.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    ''' <summary>
    ''' Routes one of five field names to the matching organization property. Any other name matches
    ''' no Case and changes nothing. The function never assigns its result, so it returns False in
    ''' every case. Nothing here catches exceptions, and an empty organization list throws on index
    ''' 0.
    ''' </summary>
    Function FillDataWhileImporting(ByVal Field As String, Data As String) As Boolean
        ' A new organization, with IsOrgExist False, gets the value in both the master row and the
        ' revised row so that the two start out identical.
        If IsOrgExist = False Then

            Select Case Field
                Case "MinistryName"
                    ' Only element 0 is written, so the lists are expected to hold the single
                    ' organization being imported in their first position.
                    DatasetFVUJson.OrganizationMasterList(0).MinistryName = Data
                    DatasetFVUJson.OrganizationMasterRevisedList(0).MinistryName = Data
                Case "OrgType"
                    DatasetFVUJson.OrganizationMasterList(0).OrgType = Data
                    DatasetFVUJson.OrganizationMasterRevisedList(0).OrgType = Data
                Case "PAOCode"
                    DatasetFVUJson.OrganizationMasterList(0).PAOCode = Data
                    DatasetFVUJson.OrganizationMasterRevisedList(0).PAOCode = Data
                Case "DDOCode"
                    DatasetFVUJson.OrganizationMasterList(0).DDOCode = Data
                    DatasetFVUJson.OrganizationMasterRevisedList(0).DDOCode = Data
                Case "MinistryNameOther"
                    DatasetFVUJson.OrganizationMasterList(0).MinistryNameOther = Data
                    DatasetFVUJson.OrganizationMasterRevisedList(0).MinistryNameOther = Data
            End Select
        Else


            ' For an existing organization, only the revised copy is updated, and the master row
            ' keeps the values it already had.
            Select Case Field
                Case "MinistryName"
                    DatasetFVUJson.OrganizationMasterRevisedList(0).MinistryName = Data
                Case "OrgType"
                    DatasetFVUJson.OrganizationMasterRevisedList(0).OrgType = Data
                Case "PAOCode"
                    DatasetFVUJson.OrganizationMasterRevisedList(0).PAOCode = Data
                Case "DDOCode"
                    DatasetFVUJson.OrganizationMasterRevisedList(0).DDOCode = Data
                Case "MinistryNameOther"
                    ' Same five field names as the branch above. A name added to one Select Case
                    ' must also be added here, or it will be ignored for existing organizations.
                    DatasetFVUJson.OrganizationMasterRevisedList(0).MinistryNameOther = Data

            End Select

        End If

    End Function
End Class
