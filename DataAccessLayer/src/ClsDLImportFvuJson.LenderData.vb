' Turns the home-loan lender fields of one employee salary record, already split into a string
' array, into rows on the shared DatasetFVUJson object. Each filled tax-ID/name pair is appended
' to both the original and the revised lender list. getLenderData reads class-level state it does
' not set: FileFinYear gates and stamps the rows, and IsFVUImportFromTXT picks between two column
' layouts that sit one position apart. getOrganizationData in this class assigns FileFinYear from
' the deductor header, so calling it first for a file makes the year follow that header. Failures
' are logged through clsloggerDAL and reach the caller only as a False result.
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Math
Imports DataAccessLayer.clsModuleDL
Imports Telerik.WinControls
Imports Telerik.WinControls.Primitives
Imports DataAccessLayer.ClsDLImportFvuJson
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Imports GenricClass
Imports Telerik.WinControls.UI.Fluent
Imports Telerik.WinControls.Enumerations


Partial Public Class ClsDLImportFvuJson



#Region "BindFieldsInJson"
    ''' <summary>
    ''' Adds up to four home-loan lenders from one employee's split salary record to the original
    ''' and revised lender lists of DatasetFVUJson. Each row is tagged with Orgid, salaryid and
    ''' FileFinYear. The column positions depend on IsFVUImportFromTXT. Returns False only when an
    ''' exception was caught and logged.
    ''' </summary>
    Public Function getLenderData(emitems() As String, Orgid As String, salaryid As String) As Boolean
        ' Every array read, including the length-sensitive ones, sits inside this Try. A record
        ' too short for its layout therefore ends in the Catch instead of propagating, and any
        ' lenders appended before the failing read remain in both lists.
        Try
            ' flag is False while the body runs and becomes True only on the last step before
            ' Return; the Catch path never returns it.
            Dim flag As Boolean
            flag = False
            ' Lender fields are read only when FileFinYear is 2016 or later. For those years the
            ' array needs at least 51 elements. Otherwise an IndexOutOfRangeException is logged
            ' and False is returned. Each pair below is then checked on its own.
            If FileFinYear >= 2016 Then
                ' Only Nothing fails this test; an empty string passes and the slot checks below
                ' decide. In both layouts the whole block depends on element 50, so a Nothing
                ' there skips all four slots, even in the layout whose first slot starts at 51.
                If emitems(50) IsNot Nothing Then
                    ' counter is reused for both lists. It always holds the index of the latest
                    ' row in whichever list was just appended to.
                    Dim counter As Integer = 0
                    ' The text layout reads four pairs at 50/51, 52/53, 54/55 and 56/57, tax ID
                    ' first and name second, and needs at least 58 elements. The other layout is
                    ' shifted one to the right, 51/52 through 57/58, and needs 59. The two
                    ' branches keep separate offsets, so editing one leaves the other unchanged.
                    If IsFVUImportFromTXT Then
                        ' A pair is added when either the tax ID or the name is non-empty, so a
                        ' row may carry an empty ID or an empty name. VB string comparison treats
                        ' Nothing like "", so a Nothing element counts as empty.
                        If emitems(50) <> "" Or emitems(51) <> "" Then
                            ' The list is created only when it is Nothing. Existing rows are kept,
                            ' so calling this twice for the same salaryid appends the same lenders
                            ' again.
                            If DatasetFVUJson.EmployeeHousePropertyLenderPANList Is Nothing Then
                                ' DatasetFVUJson outlives the call, so lenders from every salary
                                ' record in a file gather in one list. Salaryid and OrgId are what
                                ' tie each row back to its employee and organisation.
                                DatasetFVUJson.EmployeeHousePropertyLenderPANList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPAN)()
                            End If
                            ' Add appends at the end, so Count - 1 on the next line indexes the
                            ' row just added.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPAN() With {.OrgId = Orgid})
                            ' Reading Count right after Add relies on nothing else appending to
                            ' this list in between.
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).OrgId = Orgid
                            ' salaryid is copied unchanged, so an empty or Nothing value is stored
                            ' as such.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Salaryid = salaryid
                            ' Each row gets its own GUID, so the original row and the revised row
                            ' for one lender never share a Rowid.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Rowid = Guid.NewGuid().ToString()
                            ' FileFinYear has passed the 2016 gate above, so every row this call
                            ' adds carries a Finyear of 2016 or later. For example, a header of
                            ' 202324 gives 2023 in getOrganizationData, and that 2023 lands here.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Finyear = FileFinYear
                            ' The tax ID is stored untrimmed and unchecked. A field of spaces
                            ' counts as non-empty above and is kept as spaces, and a Nothing ID
                            ' paired with a non-empty name is stored as Nothing.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderPAN = emitems(50)
                            ' In the TXT layout the odd index of each pair (51, 53, 55, 57) is
                            ' always the name.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderName = emitems(51)

                            ' Every lender goes into both the original and the revised list in the
                            ' same order, so each call adds the same number of rows to both.
                            If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                                ' The Nothing check is repeated because the two lists are separate
                                ' properties; one existing does not imply the other.
                                DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)()
                            End If
                            ' The revised row is a separate object of another type, so later edits
                            ' to one row never reach its twin.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised() With {.OrgId = Orgid})
                            ' counter now moves to the revised list's last index. The original row
                            ' is not touched again after this point, so losing its index has no
                            ' effect.
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Finyear = FileFinYear
                            ' The same two elements feed the original and the revised row, so both
                            ' twins start with an identical tax ID and name.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderPAN = emitems(50)
                            ' After this pair both lists have grown by one. Their counts stay
                            ' equal across calls only while nothing else appends to just one of
                            ' them.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderName = emitems(51)
                        End If
                        ' Each slot is checked on its own. An empty slot in between is skipped
                        ' rather than ending the list, so rows keep the slot order but not the
                        ' slot numbers. For example, filled slots 1 and 3 give two rows.
                        If emitems(52) <> "" Or emitems(53) <> "" Then
                            ' When slot 1 was empty the lists may still be Nothing here, so each
                            ' slot repeats the creation check instead of relying on an earlier
                            ' one.
                            If DatasetFVUJson.EmployeeHousePropertyLenderPANList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPAN)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPAN() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Finyear = FileFinYear
                            ' Slot 2 keeps the ID-then-name order: 52 is the tax ID, 53 the name.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderPAN = emitems(52)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderName = emitems(53)

                            If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)()
                            End If
                            ' Slot 2 reaches the revised list only after its original row is fully
                            ' written, the same original-then-revised order that every slot
                            ' follows.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Finyear = FileFinYear
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderPAN = emitems(52)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderName = emitems(53)
                        End If
                        ' VB's Or evaluates both sides, so 54 and 55 are both read on every call,
                        ' even when 54 alone is filled. The array must reach 55 whatever the
                        ' content.
                        If emitems(54) <> "" Or emitems(55) <> "" Then
                            If DatasetFVUJson.EmployeeHousePropertyLenderPANList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPAN)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPAN() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Finyear = FileFinYear
                            ' Slot 3 takes 54 as the tax ID and 55 as the name.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderPAN = emitems(54)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderName = emitems(55)

                            If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Finyear = FileFinYear
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderPAN = emitems(54)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderName = emitems(55)
                        End If
                        ' This is the last slot of the TXT layout. Elements after 57 are ignored,
                        ' so a longer record adds no fifth lender.
                        If emitems(56) <> "" Or emitems(57) <> "" Then
                            If DatasetFVUJson.EmployeeHousePropertyLenderPANList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPAN)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPAN() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Salaryid = salaryid
                            ' Rowid is generated per row, so running the same record again gives
                            ' different Rowids. Rowid therefore cannot reveal the duplicate rows
                            ' such a rerun appends.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Finyear = FileFinYear
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderPAN = emitems(56)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderName = emitems(57)

                            If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)()
                            End If
                            ' The revised twin of slot 4 is appended last, so within one call the
                            ' revised rows keep the same slot order as the original rows.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Finyear = FileFinYear
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderPAN = emitems(56)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderName = emitems(57)
                        End If
                    Else
                        ' In this layout the first slot starts at 51. Index 50 is not stored as a
                        ' lender field.
                        If emitems(51) <> "" Or emitems(52) <> "" Then
                            ' Rows from this layout go to the same lists, with the same fields, as
                            ' in the TXT branch; only the source positions differ.
                            If DatasetFVUJson.EmployeeHousePropertyLenderPANList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPAN)()
                            End If
                            ' Add with an initializer sets OrgId as the row is built; the lines
                            ' that follow fill the rest of it through counter.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPAN() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Finyear = FileFinYear
                            ' Here the odd index of each pair (51, 53, 55, 57) is the tax ID and
                            ' the following even index is the name, the reverse parity of the TXT
                            ' layout.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderPAN = emitems(51)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderName = emitems(52)

                            If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Finyear = FileFinYear
                            ' In this layout the revised row copies 51 and 52, matching its
                            ' original twin slot by slot.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderPAN = emitems(51)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderName = emitems(52)
                        End If
                        ' Slot 2 here reads 53 and 54. A record built for the TXT layout would put
                        ' slot 2's name at 53, which this branch stores as a tax ID.
                        If emitems(53) <> "" Or emitems(54) <> "" Then
                            If DatasetFVUJson.EmployeeHousePropertyLenderPANList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPAN)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPAN() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Finyear = FileFinYear
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderPAN = emitems(53)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderName = emitems(54)

                            If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Finyear = FileFinYear
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderPAN = emitems(53)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderName = emitems(54)
                        End If
                        If emitems(55) <> "" Or emitems(56) <> "" Then
                            If DatasetFVUJson.EmployeeHousePropertyLenderPANList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPAN)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPAN() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Finyear = FileFinYear
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderPAN = emitems(55)
                            ' Slot 3 of this layout takes its name from 56. A name placed at 55
                            ' would be read here as a tax ID.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderName = emitems(56)

                            If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Finyear = FileFinYear
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderPAN = emitems(55)
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderName = emitems(56)
                        End If
                        ' Element 58 is the highest index read anywhere in the method. With a
                        ' 58-element record (indices 0 to 57), slots 1 to 3 are appended to both
                        ' lists, then reading 58 throws. The Catch logs it and the call returns
                        ' False, with those three pairs kept.
                        If emitems(57) <> "" Or emitems(58) <> "" Then
                            If DatasetFVUJson.EmployeeHousePropertyLenderPANList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPAN)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPAN() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).Finyear = FileFinYear
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderPAN = emitems(57)
                            ' The name comes from 58, one position past where the TXT layout stops
                            ' reading.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANList(counter).LenderName = emitems(58)

                            If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)()
                            End If
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised() With {.OrgId = Orgid})
                            counter = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).OrgId = Orgid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Salaryid = salaryid
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Rowid = Guid.NewGuid().ToString()
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).Finyear = FileFinYear
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderPAN = emitems(57)
                            ' This is the method's last assignment. Both lists have now grown by
                            ' the same number of rows, anywhere from zero to four.
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(counter).LenderName = emitems(58)
                        End If
                    End If

                End If
            End If


            ' This is also reached when nothing was added, for example for files before 2016 or
            ' when every lender field is empty. Only an exception yields False.
            flag = True
            ' True says only that no exception occurred. It does not report how many lenders were
            ' added; that shows only in the list counts.
            Return flag
        Catch ex As Exception
            ' getErrorMsg receives the exception, and no Return follows, so the function ends with
            ' Boolean's default value, False. Rows already appended are not removed.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
#End Region

End Class
