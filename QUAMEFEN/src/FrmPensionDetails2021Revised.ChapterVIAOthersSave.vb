' Checks the Chapter VI-A "Others" grid when its button is clicked, fills in and limits each row's
' amounts, then totals them into TxtFld9II. Each row is read by position: cell 3 holds the section
' text, cell 5 the amount entered, and cells 6 and 7 two amounts that may be typed in or filled
' here. A first Select Case pass fills blank cells 6 and 7 from cell 5, using a cap chosen by
' section and gCurrentFinyear. A second pass then caps cell 6 alone and a third caps cell 7 alone,
' and a final clamp keeps both no larger than cell 5. With Option Compare Text, the section names
' in every Select Case and regime test match without regard to letter case.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Imports System.Net.Http
Imports System.Web.Util
Imports System.Web
Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Button - Tds Other Events"

	''' <summary>
	''' The single loop over the rows can stop the whole click partway. An error text on one of the
	''' three named amount columns, or a section the new regime disallows, shows a message and
	''' exits. Rows before the offending one keep whatever the loop has already written into them.
	''' Only after the loop finishes is the panel hidden and the total recomputed, so a stopped
	''' click leaves TxtFld9II unchanged.
	''' </summary>
	Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
		' Running total of the deductible column. It is built only in the second loop, after every
		' row has been filled and capped, and is reset to 0 just before that loop.
		Dim GrdSumDeductibleEntOther As Double
		For GrdLoopSumDeductibleEntOther As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
			' The three checks read each cell's ErrorText, which is set outside this method. Any
			' non-empty text ends the click. This includes a row that would otherwise be skipped
			' below for a blank section or amount, because these checks run first.
			If DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
				ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
				Exit Sub
			End If
			If DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
				ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
				Exit Sub
			End If
			If DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
				ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
				Exit Sub
			End If
			' A row whose section is DBNull is left untouched and does not stop the click. Only
			' DBNull is skipped: a cell holding Nothing passes, and CStr(Nothing) gives an empty
			' string that lands in the Case Else branches below.
			If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(3).Value) Then
				Continue For
			End If
			' A row with a DBNull amount in cell 5 is skipped before any CDbl call, since CDbl
			' cannot convert DBNull. Otherwise cell 5 must hold something CDbl accepts. The Val
			' calls used for some sections turn non-numeric text into 0 instead.
			If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) Then
				Continue For
			End If
			' Under the new regime (regime115BAC), from financial year 2020 on, only some sections
			' are accepted. VB's And does not short-circuit, so both operands are always
			' evaluated. For a rejected row the message is shown, BtnOpenSectionOthers is clicked
			' in code, and the click ends before the panel is hidden.
			If (ObjPensionRevised.regime115BAC) And gCurrentFinyear >= 2020 Then
				' From 2023, three section texts pass: the 80CCD(2) entry and the two 80CCH
				' entries. They are compared as whole strings, so any other wording, even an extra
				' space, fails. Example: a "Deduction under section 80D" row with the regime flag
				' set and gCurrentFinyear 2024 stops the click here.
				If gCurrentFinyear >= 2023 And CStr(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" And CStr(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(3).Value) <> "Deduction under section 80CCH (Agnipath Scheme)" And CStr(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(3).Value) <> "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)" Then
					ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
					BtnOpenSectionOthers.PerformClick()
					Exit Sub
				ElseIf gCurrentFinyear < 2023 And CStr(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" Then
					ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
					BtnOpenSectionOthers.PerformClick()
					Exit Sub
				End If
			End If
			' First pass: choose a cap by section and year and use it to fill cells 6 and 7. For
			' most sections, a cell that already holds a value is kept even when it is above the
			' cap; the later passes cap those values. Sections not listed here, such as 80TTB,
			' fall to Case Else and copy the whole cell 5 amount.
			Select Case CStr(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(3).Value)
				' 80EEA from 2019: an amount over 150000 fills blank cells with 150000. Otherwise
				' both cells are set to Val(cell 5) whether or not they were blank. Years before
				' 2019 zero cells 5, 6 and 7, so the row adds nothing to the total. Example: gross
				' 200000 in 2020 with blank cells gives 150000 and 150000.
				Case "Deduction under section 80EEA"
					Select Case gCurrentFinyear
						Case Is >= 2019
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 150000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 150000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 150000
								End If
							Else
								' This branch replaces existing values rather than only blanks. A
								' typed cell 6 of 90000 with a gross of 120000 becomes 120000.
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				' Same rules and numbers as 80EEA: a 150000 cap from 2019, both cells overwritten
				' below the cap, and all three cells zeroed before 2019.
				Case "Deduction under section 80EEB"
					Select Case gCurrentFinyear
						Case Is >= 2019
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 150000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 150000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 150000
								End If
							Else
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				' 80GGC from 2018 has no cap. Cells 6 and 7 always become Val(cell 5), replacing
				' any typed value, and a zero or non-numeric amount gives 0. Earlier years zero
				' all three cells. Example: gross 12000 in 2019 gives 12000 and 12000; in 2017 the
				' row is reset to 0, 0, 0.
				Case "Deduction under section 80GGC"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) = 0 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
							Else
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				' The same uncapped copy applies to 80GGA, but from 2012 rather than 2018.
				Case "Deduction under section 80GGA"
					Select Case gCurrentFinyear
						Case Is >= 2012
							If Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) = 0 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
							Else
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				Case "Deduction under section 80EE"
					' 80EE has a single cap of 100000 for every year. Below the cap, blank columns
					' take the amount.
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 100000 Then
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 100000
						End If
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 100000
						End If
					Else
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
					End If
				' 80DDB caps by year: 100000 from 2018 and 80000 for 2015 to 2017. Example: 2016
				' with a gross of 95000 and blank cells gives 80000 in both.
				Case "Deduction under section 80DDB"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 100000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 100000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 100000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
						' A gross of exactly 80000 is not over the cap, so it takes the Else
						' branch and is copied as 80000.
						Case 2015 To 2017
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 80000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 80000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 80000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
						' Before 2015 nothing is filled here. A blank cell 6 is then filled from
						' cell 5 after this Select, and cell 7 from cell 6 after the second pass.
						' No pass caps 80DDB for these years.
						Case Else
					End Select
				Case "Deduction under section 80CCG"
					' 80CCG allows half the amount, up to 25000. For example, 20000 gives 10000.
					' Above 50000 the result is the cap itself: 60000 gives 25000.
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 50000 Then
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 25000
						End If
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 25000
						End If
					Else
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) / 2
						End If
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) / 2
						End If
					End If
				' 80CCF has a single cap of 20000 for every year. Below it, blank cells copy cell
				' 5 as stored, without conversion.
				Case "Deduction under section 80CCF"
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 20000 Then
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 20000
						End If
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 20000
						End If
					Else
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
						End If
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
						End If
					End If
				' 80D uses three caps: 100000 from 2018, 60000 for 2015 to 2017, and 40000 for any
				' earlier year. Example: gross 75000 in 2016 fills 60000, while the same gross in
				' 2019 fills 75000.
				Case "Deduction under section 80D"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 100000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 100000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 100000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
						' A gross of exactly 60000 in 2015 to 2017 takes the Else branch and is
						' copied as 60000, equal to the cap.
						Case 2015 To 2017
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 60000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 60000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 60000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
						' This Case Else covers every year before 2015, since the two cases above
						' take 2015 onward.
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 40000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 40000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 40000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
					End Select
				' 80DD caps at 125000 from 2015 and at 100000 before that; 80U below uses the same
				' numbers. Example: gross 110000 in 2014 fills 100000, and in 2015 it fills
				' 110000.
				Case "Deduction under section 80DD"
					Select Case gCurrentFinyear
						Case Is >= 2015
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 125000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 125000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 125000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 100000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 100000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 100000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
					End Select
				' 80GG caps at 60000 from 2016 and at 24000 before that. Example: gross 30000 in
				' 2015 fills 24000, while in 2016 it fills 30000.
				Case "Deduction under section 80GG"
					Select Case gCurrentFinyear
						Case Is >= 2016
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 60000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 60000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 60000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 24000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 24000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 24000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
					End Select
				' 80CCD(1B) has a single cap of 50000 regardless of year.
				Case "Deduction under section 80CCD(1B)"
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 50000 Then
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 50000
						End If
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 50000
						End If
					Else
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
						End If
						If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
						End If
					End If
				Case "Deduction under section 80U"
					Select Case gCurrentFinyear
						Case Is >= 2015
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 125000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 125000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 125000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) > 100000 Then
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 100000
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 100000
								End If
							Else
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
								If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
									DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
								End If
							End If
					End Select
				' Any other section, including 80TTB and the new-regime sections, gets no cap in
				' this pass. Blank cells copy cell 5 unchanged.
				Case Else
					If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
						DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
					End If
					If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
						DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
					End If
			End Select
			' Fallback for branches that left cell 6 blank, such as 80DDB before 2015. It ensures
			' the second pass can run CDbl on cell 6.
			If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
				DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
			End If
			If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(3).Value) Then
				Exit Sub
			End If

			' Second pass: caps cell 6 alone. This also catches values the user typed above the
			' cap, which the first pass kept because they were not blank. 80TTB gets its 50000 cap
			' only here and in the third pass. Example: 80D in 2019 with a typed cell 6 of 120000
			' becomes 100000.
			Select Case CStr(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(3).Value)
				Case "Deduction under section 80EEA"
					Select Case gCurrentFinyear
						Case Is >= 2019
							' For 80EEA, this lowers a typed cell 6 that the first pass kept.
							' Example: gross 200000 with a typed 180000 becomes 150000.
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 150000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 150000
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				Case "Deduction under section 80EEB"
					Select Case gCurrentFinyear
						Case Is >= 2019
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 150000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 150000
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				' 80TTB from 2018 caps cell 6 at 50000; earlier years leave it as copied. Example:
				' gross 70000 in 2019 was copied as 70000 by the first pass and becomes 50000
				' here.
				Case "Deduction under section 80TTB"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 50000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 50000
							End If
						Case Else
					End Select
				' 80GGC and 80GGA overwrite cell 6 with Val(cell 5) again, so in the years they
				' apply their cell 6 always equals the entered amount. Earlier years repeat the
				' zeroing of all three cells.
				Case "Deduction under section 80GGC"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) = 0 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							Else
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				Case "Deduction under section 80GGA"
					Select Case gCurrentFinyear
						Case Is >= 2012
							If Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) = 0 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							Else
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				' 80EE caps cell 6 at 100000 in every year, matching the first pass.
				Case "Deduction under section 80EE"
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 100000 Then
						DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 100000
					End If
				Case "Deduction under section 80DDB"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 100000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 100000
							End If
						Case 2015 To 2017
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 80000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 80000
							End If
						Case Else
					End Select
				' 80CCG caps cell 6 at 25000 here but does not halve it. A typed cell 6 of 30000
				' with a gross of 40000 becomes 25000, not 20000.
				Case "Deduction under section 80CCG"
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 25000 Then
						DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 25000
					End If
				Case "Deduction under section 80CCF"
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 20000 Then
						DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 20000
					End If
				' 80D reuses the three year bands of the first pass: 100000, 60000 and 40000.
				Case "Deduction under section 80D"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 100000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 100000
							End If
						Case 2015 To 2017
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 60000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 60000
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 40000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 40000
							End If
					End Select
				Case "Deduction under section 80DD"
					Select Case gCurrentFinyear
						Case Is >= 2015
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 125000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 125000
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 100000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 100000
							End If
					End Select
				' Example: for 80GG, a typed cell 6 of 50000 in 2015 drops to 24000.
				Case "Deduction under section 80GG"
					Select Case gCurrentFinyear
						Case Is >= 2016
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 60000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 60000
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 24000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 24000
							End If
					End Select
				Case "Deduction under section 80CCD(1B)"
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 50000 Then
						DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 50000
					End If
				Case "Deduction under section 80U"
					Select Case gCurrentFinyear
						Case Is >= 2015
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 125000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 125000
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > 100000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 100000
							End If
					End Select
			End Select
			' If cell 7 is still blank, it is filled from the already capped cell 6. This way the
			' third pass and the clamps read a number.
			If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
				DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value
			End If
			If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(3).Value) Then
				Continue For
			End If
			If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
				DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value
			End If

			' Third pass: the same caps applied to cell 7, so a value typed there is limited
			' independently of cell 6. Example: 80GG in 2015 with a gross of 20000 and a typed
			' cell 7 of 30000 becomes 24000 here. The clamp below then lowers it to the gross of
			' 20000.
			Select Case CStr(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(3).Value)
				Case "Deduction under section 80EEA"
					Select Case gCurrentFinyear
						Case Is >= 2019
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 150000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 150000
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				Case "Deduction under section 80EEB"
					Select Case gCurrentFinyear
						Case Is >= 2019
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 150000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 150000
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				' 80TTB from 2018 caps cell 7 at 50000. Before 2018, no pass caps it.
				Case "Deduction under section 80TTB"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 50000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 50000
							End If
						Case Else
					End Select
				' 80GGC and 80GGA overwrite cell 7 with Val(cell 5), as the second pass did for
				' cell 6.
				Case "Deduction under section 80GGC"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) = 0 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
							Else
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				Case "Deduction under section 80GGA"
					Select Case gCurrentFinyear
						Case Is >= 2012
							If Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) = 0 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
							Else
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value)
							End If
						Case Else
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = 0
							DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 0
					End Select
				Case "Deduction under section 80EE"
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 100000 Then
						DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 100000
					End If
				Case "Deduction under section 80DDB"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 100000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 100000
							End If
						Case 2015 To 2017
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 80000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 80000
							End If
						Case Else
					End Select
				Case "Deduction under section 80CCG"
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 25000 Then
						DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 25000
					End If
				Case "Deduction under section 80CCF"
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 20000 Then
						DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 20000
					End If
				Case "Deduction under section 80D"
					Select Case gCurrentFinyear
						Case Is >= 2018
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 100000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 100000
							End If
						Case 2015 To 2017
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 60000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 60000
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 40000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 40000
							End If
					End Select
				Case "Deduction under section 80DD"
					Select Case gCurrentFinyear
						Case Is >= 2015
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 125000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 125000
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 100000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 100000
							End If
					End Select
				Case "Deduction under section 80GG"
					Select Case gCurrentFinyear
						Case Is >= 2016
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 60000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 60000
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 24000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 24000
							End If
					End Select
				Case "Deduction under section 80CCD(1B)"
					If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 50000 Then
						DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 50000
					End If
				Case "Deduction under section 80U"
					Select Case gCurrentFinyear
						Case Is >= 2015
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 125000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 125000
							End If
						Case Else
							If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > 100000 Then
								DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = 100000
							End If
					End Select
			End Select
			' Last fills before the comparisons below, which run CDbl on cells 5, 6 and 7 and
			' would fail on DBNull.
			If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) Then
				DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
			End If
			If IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) Then
				DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value
			End If
			' Cell 6 may not exceed cell 5. Example: 80D in 2019 with a gross of 90000 and a typed
			' cell 6 of 120000 was capped to 100000 above and ends at 90000 here. The gross is
			' copied as stored, not converted.
			If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) Then
				DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(6).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
			End If
			' Same clamp for cell 7. After both clamps, each row's cells 6 and 7 are no larger
			' than cell 5, and no larger than the section cap for that year where one applies.
			If CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value) Then
				DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(7).Value = DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells(5).Value
			End If
		Next
		' Called with 1 only once every row has passed the checks, just before the panel is
		' hidden.
		ShowMsg80CCD1_ShowHide80TTA_B(1)
		' The panel is hidden only on this path, so every early exit above leaves the grid on
		' screen for correction.
		PnlChapterVIAOthers.Visible = False
		GrdSumDeductibleEntOther = 0
		For GrdLoopSumDeductibleEntOther As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
			GrdSumDeductibleEntOther = GrdSumDeductibleEntOther + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(GrdLoopSumDeductibleEntOther).Cells("ColumnDeductibleAmtOther").Value))
		Next

		' roundoffsalflag selects whole-number rounding; otherwise the total keeps two decimals.
		' Math.Round without a mode rounds halves to the even neighbour, so a total of 100.5 shows
		' as 100 and 101.5 as 102.
		If roundoffsalflag = True Then
			TxtFld9II.Text = Math.Round(GrdSumDeductibleEntOther, 0)

		Else
			TxtFld9II.Text = Math.Round(GrdSumDeductibleEntOther, 2)
		End If
	End Sub


#End Region

End Class
