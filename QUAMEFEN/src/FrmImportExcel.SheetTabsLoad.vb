' Builds the Excel import preview and normalizes the imported rows in place in DSOrg. The single
' grid dgv is hidden and cleared, and a tab control placed over it gets one tab per DataTable in
' DSOrg through CreateTabPageDataGridView. In the same loop, rows are rewritten according to
' sImpType and, for transactions, gCurrentFormCode: section codes, lookup texts, blank salary
' cells and BSR codes. Because the normalization sits inside the per-table loop, it runs once for
' every table in DSOrg. fillDeducteeCode runs only after all tabs are built. Option Compare Text
' makes every string comparison here, including Select Case labels, case-insensitive, so "4ja"
' matches "4JA".
Option Compare Text
Imports System.Text
Imports DataAccessLayer
Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient


Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Takes no parameters and returns nothing. It works entirely on form state: DSOrg, sImpType,
    ''' gCurrentFormCode, gCurrentFinyear and the grid and tab controls.
    ''' </summary>
    Private Sub loadOrganisationGrid2020()
        Dim sSql As String = ""
        ' Clears dgv's columns and data source and empties dgvErrorList, so nothing from an
        ' earlier load remains visible.
        dgv.Columns.Clear()
        dgv.DataSource = Nothing
        dgv.Visible = False
        dgvErrorList.Rows.Clear()

        ' Sizes and positions the tab control to occupy exactly the area of the now hidden dgv.
        TabControl1.Size = dgv.Size
        TabControl1.Location = dgv.Location

        ' Removes old tabs so that each table in DSOrg appears only once.
        TabControl1.TabPages.Clear()
        For Each itm As DataTable In DSOrg.Tables
            CreateTabPageDataGridView(itm.TableName, itm)
            ' Assigned on every pass, so after the loop templateType holds the name of the last
            ' table in DSOrg.
            templateType = itm.TableName
            'Here we have to the code for Castegorize the Required Data in the Database
            Select Case sImpType
                ' Every branch below addresses its table by fixed name, whichever table the loop
                ' is currently on.
                Case "TRANSACTION"
                    Select Case gCurrentFormCode
                        Case "26Q"
                            '4JA,4IA,4JB,4IB and 4LA [As per the view 27q Form
                            If DSOrg.Tables("DeducteeTransactions2013").Rows.Count > 0 Then
                                Try
                                    ' On later passes of the outer loop, Option1 already exists
                                    ' and Add throws. The empty Catch lets the loop continue.
                                    DSOrg.Tables("DeducteeTransactions2013").Columns.Add("Option1")
                                Catch ex As Exception
                                End Try
                                ' Maps the sub-codes onto one section code plus an Option1 value:
                                ' 4JA gives 94J with Option1 3, 4JB gives 94J with 4, 4IA gives
                                ' 94I with 6, and 4IB gives 94I with 7.
                                For J As Integer = 0 To DSOrg.Tables("DeducteeTransactions2013").Rows.Count - 1
                                    If DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "4JA" Or DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "4JB" Then
                                        If DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "4JA" Then
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Option1") = 3
                                        ElseIf DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "4JB" Then
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Option1") = 4
                                        Else
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Option1") = ""
                                        End If
                                        ' Sectioncode is rewritten only after Option1 is set. On a
                                        ' repeated pass the row reads 94J, so neither the test nor
                                        ' Option1 changes again.
                                        DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode") = "94J"
                                    End If
                                    If DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "4IA" Or DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "4IB" Then
                                        If DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "4IA" Then
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Option1") = 6
                                        ElseIf DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "4IB" Then
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Option1") = 7
                                        Else
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Option1") = ""
                                        End If
                                        DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode") = "94I"
                                    End If
                                    If IsDBNull(DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Option1").ToString()) Then
                                        DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Option1") = ""
                                    End If

                                    ' Folds 4LA, 94L and an existing 94LA into 94LA, so a second
                                    ' pass leaves the value as it is.
                                    If DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "4LA" Or DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "94LA" Or DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode").ToString() = "94L" Then
                                        DSOrg.Tables("DeducteeTransactions2013").Rows(J).Item("Sectioncode") = "94LA"
                                    End If
                                Next
                            End If
                        Case "27Q"
                            If DSOrg.Tables("DeducteeTransactions2013").Rows.Count > 0 Then
                                ' Converts text entries to their numeric Order1 codes. A row whose
                                ' NatureofRemittance or CountryMade is already numeric keeps its
                                ' value unchanged.
                                For I As Integer = 0 To DSOrg.Tables("DeducteeTransactions2013").Rows.Count - 1
                                    Dim tnatureofremittence As String = String.Empty
                                    Dim tcountrymade As String = String.Empty
                                    tnatureofremittence = DSOrg.Tables("DeducteeTransactions2013").Rows(I).Item("NatureofRemittance").ToString()
                                    tcountrymade = DSOrg.Tables("DeducteeTransactions2013").Rows(I).Item("CountryMade").ToString()
                                    If Not IsNumeric(tnatureofremittence) Then
                                        ' Looks up the remittance text under PickCode 24. Single
                                        ' quotes are doubled so the text fits inside the SQL
                                        ' literal, and "[" is replaced by "%" before the match.
                                        tnatureofremittence = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Order1 from Pickcode where PickCode = 24 and [Text]='" & DSOrg.Tables("DeducteeTransactions2013").Rows(I).Item("NatureofRemittance").ToString().Replace("[", "%").Replace("'", "''") & "' ")
                                    End If
                                    If Not IsNumeric(tcountrymade) Then
                                        ' Looks up the country text the same way, under PickCode
                                        ' 29.
                                        tcountrymade = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Order1 from Pickcode where PickCode = 29 and [Text]='" & DSOrg.Tables("DeducteeTransactions2013").Rows(I).Item("CountryMade").ToString().Replace("'", "''") & "' ")
                                    End If
                                    ' Writes the looked-up codes back into the same row, replacing
                                    ' the original text.
                                    DSOrg.Tables("DeducteeTransactions2013").Rows(I).Item("NatureofRemittance") = tnatureofremittence
                                    DSOrg.Tables("DeducteeTransactions2013").Rows(I).Item("CountryMade") = tcountrymade
                                Next
                            End If
                        Case Else
                    End Select
                Case "SALARY"
                    'update the Blank cell value to '0'
                    If DSOrg.Tables("SALARY").Rows.Count > 0 Then
                        For J As Integer = 0 To DSOrg.Tables("SALARY").Rows.Count - 1
                            '----------------------------------------------------------------------------------------Changes 2024
                            Dim ColCnt As Integer = 0
                            ' ColCnt is the last column index, inclusive, that gets blank cells
                            ' set to 0. For example, 2024 covers columns 0 to 30, 2018 gives 28,
                            ' and 2017 gives 27, because the test is strictly greater than 2017.
                            If gCurrentFinyear >= 2024 Then
                                ColCnt = 30
                            ElseIf gCurrentFinyear >= 2019 Then
                                ColCnt = 29
                            ElseIf gCurrentFinyear > 2017 Then
                                ColCnt = 28
                            Else
                                ColCnt = 27
                            End If

                            ' From 2019 on, zero-filling starts at column 0. Earlier years start
                            ' at column 2, so the first two columns are left blank if empty.
                            If gCurrentFinyear >= 2019 Then
                                For I As Integer = 0 To ColCnt
                                    ' A cell counts as blank when it is DBNull or converts to an
                                    ' empty string. Other text, such as spaces, is kept.
                                    If IsDBNull(DSOrg.Tables("SALARY").Rows(J).Item(I)) Or Convert.ToString(DSOrg.Tables("SALARY").Rows(J).Item(I)) = "" Then
                                        DSOrg.Tables("SALARY").Rows(J).Item(I) = 0
                                    End If
                                Next
                            Else
                                For I As Integer = 2 To ColCnt
                                    If IsDBNull(DSOrg.Tables("SALARY").Rows(J).Item(I)) Or Convert.ToString(DSOrg.Tables("SALARY").Rows(J).Item(I)) = "" Then
                                        DSOrg.Tables("SALARY").Rows(J).Item(I) = 0
                                    End If
                                Next
                            End If
                        Next
                    End If
                Case "DEPOSIT"
                    If (DSOrg.Tables("HeadEntryTaxDeposit2013").Rows.Count > 0) Then
                        For J As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit2013").Rows.Count - 1
                            ' The BSR code is trimmed, stripped by TrimSpecialChars, and then has
                            ' every run of whitespace removed before its length is measured.
                            Dim bsrCode As String = DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(J).Item("BSR Code").ToString().Trim()
                            bsrCode = GlobalRevisedFunction.TrimSpecialChars(bsrCode)
                            If bsrCode.Trim().Length > 0 Then
                                bsrCode = System.Text.RegularExpressions.Regex.Replace(bsrCode, "\s+", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                            End If
                            DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(J)("BSR Code") = bsrCode
                            ' Left-pads a code of one to six characters with zeros to seven
                            ' characters. For example, "2345" has length 4 and becomes "0002345".
                            ' Empty codes and codes of seven or more characters are left as
                            ' cleaned.
                            If bsrCode.Length > 0 AndAlso bsrCode.Length < 7 Then
                                ' bsrCode itself is never changed by these writes, so exactly one
                                ' of the length tests below matches.
                                If bsrCode.Length = 1 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(J)("BSR Code") = "000000" & bsrCode
                                End If
                                If bsrCode.Length = 2 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(J)("BSR Code") = "00000" & bsrCode
                                End If
                                If bsrCode.Length = 3 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(J)("BSR Code") = "0000" & bsrCode
                                End If
                                If bsrCode.Length = 4 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(J)("BSR Code") = "000" & bsrCode
                                End If
                                If bsrCode.Length = 5 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(J)("BSR Code") = "00" & bsrCode
                                End If
                                If bsrCode.Length = 6 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(J)("BSR Code") = "0" & bsrCode
                                End If
                            End If
                        Next
                    End If
                Case "PERQUISITES"
                    If (DSOrg.Tables("PERQUISITES").Rows.Count > 0) Then
                        ' The two columns are added to the first table in DSOrg, by index rather
                        ' than by the PERQUISITES name.
                        DSOrg.Tables(0).Columns.Add(createDataColumn("SNO", GetType(String), True))
                        DSOrg.Tables(0).Columns.Add(createDataColumn("SnOrder", GetType(String), True))
                    End If
                Case Else
            End Select
            'End of Categorization
        Next
        ' Runs after every tab exists and every table has been normalized.
        fillDeducteeCode()
        ' The tab control is shown only after all tabs are built and all rows adjusted.
        TabControl1.Appearance = TabAppearance.FlatButtons
        TabControl1.Visible = True
    End Sub
End Class
