' Builds the import grid for Form 15G/15H deductee records and for 15GH declaration and
' income-detail records, binds it to the imported DataSet, and fills in each imported row's
' deductee code from the organisation's deductee master. loadIncomeForm15GHGrid picks the column
' set from sImpType, names the columns by field name and points the grid at the matching table of
' DSOrg. One fillDeducteeCode overload loads a combo column's choices. The other walks
' DSOrg.Tables(0) and matches each row by PAN or by name against the table from
' GetDeducteeDetails. With Option Compare Text, every string "=" and "<>" in this file ignores
' case.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports LicenseModule.LicenseCheck
Imports System.Text.RegularExpressions

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

#Region "LoadGrid"
    ''' <summary>
    ''' Columns, data source and error rows are cleared first, so a repeated load starts from an
    ''' empty grid instead of adding columns to the old ones.
    ''' </summary>
    Private Sub loadIncomeForm15GHGrid()
        Dim strControlName As String = ""
        dgv.Columns.Clear()
        dgv.DataSource = Nothing
        dgvErrorList.Rows.Clear()


        ' The serial-number column has no field name, and the renaming loop below starts at index
        ' 1, so this column is left out of it.
        dgv.Columns.Add(createTextColumn("Sr.No.", "", 5, GetType(String), True, 70, "", False, True))
        Select Case sImpType

            Case "DEDUCTEE15G", "DEDUCTEE15H"

                ' The pattern allows only letters, digits and a fixed set of punctuation, and "*"
                ' allows an empty value. The same pattern is reused for the address, father name
                ' and designation columns.
                dgv.Columns.Add(createTextColumn("Name of the Assessee *", "Name", 125, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))

                ' PAN pattern: five letters, four digits, then one letter. For example, ABCDE1234F
                ' matches and ABCD12345F does not.
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))

                ' The two form types differ only here: 15H adds a date of birth column, and 15G
                ' adds Status and Residential Status combo columns in its place.
                If sImpType.ToUpper = "DEDUCTEE15H".ToUpper Then 'Form 15H then
                    dgv.Columns.Add(CreateDateColumn("Date of Birth *", "Date of Birth", 10, GetType(DateTime), False, -1, "", True, True))
                End If
                If sImpType.ToUpper = "DEDUCTEE15G".ToUpper Then
                    dgv.Columns.Add(createComboBoxColumnForm15GH("Status *", "Status", 25, GetType(String), False))
                    dgv.Columns.Add(createComboBoxColumnForm15GH("Residential Status *", "Residential Status", 25, GetType(String), False))
                End If
                dgv.Columns.Add(createTextColumn("Flat No. *", "Flat Door Block", 50, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Premises Name *", "Premises", 50, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Road *", "Road Street Lane", 50, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Area *", "Area Locality", 50, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("City *", "Town City District", 50, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createComboBoxColumnForm15GH("State Name *", "State", 250, GetType(String), False))
                ' Six digits, with a first digit from 1 to 9. For example, 110001 passes and
                ' 010001 fails.
                dgv.Columns.Add(createTextColumn("Pin Code *", "Pin", 6, GetType(String), False, -1, "^[1-9]{1}[0-9]{5}$", False, True))


                dgv.Columns.Add(createTextColumn("Email Address", "Email", 125, GetType(String), False, -1, "^([\.a-zA-Z0-9_\-])+@([a-zA-Z0-9_\-])+(([a-zA-Z0-9_\-])*\.([a-zA-Z0-9_\-])+)+$", False, True))
                ' The STD code takes 1 to 5 digits, the telephone 1 to 10 and the mobile exactly
                ' 10, and none of them may start with 0.
                dgv.Columns.Add(createTextColumn("STD Code", "STD Code", 6, GetType(String), False, -1, "^[1-9]{1}[0-9]{0,4}$", False, True))
                dgv.Columns.Add(createTextColumn("Telephone", "Telephone", 10, GetType(String), False, -1, "^[1-9]{1}[0-9]{0,9}$", False, True))
                dgv.Columns.Add(createTextColumn("Mobile", "Mobile", 10, GetType(String), False, -1, "^[1-9]{1}[0-9]{9}$", False, True))

                dgv.Columns.Add(createComboBoxColumnForm15GH("Gender *", "Gender", 200, GetType(String), False))
                dgv.Columns.Add(createTextColumn("Father Name", "FatherName", 75, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))

                dgv.Columns.Add(createTextColumn("Designation *", "Designation", 20, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))

            ' Besides the columns, this import type and the detail type also set the caption in
            ' Label4.
            Case "Form 15GH"
                Label4.Text = "Form 15GH"
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("Unique Identification No", "Unique Identification No", 26, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createComboBoxColumnForm15GH("Whether assessed to tax", "Whether assessed to tax", 3, GetType(String), True))
                dgv.Columns.Add(createComboBoxColumnForm15GH("If yes latest assessment year", "If yes latest assessment year", 7, GetType(String), True))
                ' The amount pattern takes digits, optionally followed by a point and one or two
                ' decimals. For example, 1500 and 1500.5 match.
                dgv.Columns.Add(CreateNumColumn("Estimated income", "Estimated income", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                dgv.Columns.Add(CreateNumColumn("Estimated total income of the PY", "Estimated total income of the PY", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                dgv.Columns.Add(CreateNumColumn("Total No of Form No 15G filed", "Total No of Form No 15G filed", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Aggregate amount of income", "Aggregate amount of income", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                dgv.Columns.Add(CreateDateColumn("Date on which Declaration is received", "Date on which Declaration is received", 10, GetType(DateTime), False, -1, "", True, True))

                dgv.Columns.Add(CreateNumColumn("Amount of income paid", "Amount of income paid", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                dgv.Columns.Add(CreateDateColumn("Date on which the income has been paid/credited", "Date on which the income has been paid/credited", 10, GetType(DateTime), False, -1, "", True, True))
                dgv.Columns.Add(createComboBoxColumnForm15GH("Form Type", "Form Type", 3, GetType(String), True))

            Case "Form 15GH Detail"
                Label4.Text = "Form 15GH Detail"
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("Unique Identification No", "Unique Identification No", 26, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("Identification No Or relevent/Account No", "Identification No Or relevent/Account No", 125, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("Nature of income", "Nature of income", 125, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createComboBoxColumnForm15GH("Section", "Section", 10, GetType(String), True))
                dgv.Columns.Add(CreateNumColumn("Amount of Income", "Amount of Income", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                dgv.Columns.Add(createComboBoxColumnForm15GH("Form Type", "Form Type", 3, GetType(String), True))

        End Select
        ' After this loop each bound column's Name equals its FieldName, so other code can reach a
        ' cell by the data field's name.
        For i As Int32 = 1 To dgv.Columns.Count - 1
            dgv.Columns(i).Name = dgv.Columns(i).FieldName
        Next
        ' Automatic generation is turned off so that only the columns defined above appear after
        ' DSOrg is bound.
        dgv.AutoGenerateColumns = False
        dgv.DataSource = DSOrg
        Select Case sImpType
            Case "DEDUCTEE15G", "DEDUCTEE15H"
                ' Deductee imports carry no form type of their own, so a FormType column is added
                ' to table 0. This needs table 0 to have no FormType column yet, because adding a
                ' duplicate column name throws.
                DSOrg.Tables(0).Columns.Add(createDataColumn("FormType", GetType(String), True))
                dgv.DataMember = "Deductee15GH"
                For i As Integer = 0 To DSOrg.Tables(0).Rows.Count - 1
                    ' Every row gets the same value: "15G" for a DEDUCTEE15G import and "15H"
                    ' otherwise.
                    DSOrg.Tables(0).Rows(i)("FormType") = IIf(sImpType = "DEDUCTEE15G", "15G", "15H")
                Next
            Case "Form 15GH"
                dgv.DataMember = "TableForm15GH"
            Case "Form 15GH Detail"
                dgv.DataMember = "IncomeDetailsForm15GH"
        End Select

    End Sub

#End Region

#Region "Other fucntion"
    ''' <summary>
    ''' Sets the choices of a deductee-code combo column. The query source depends on the form code
    ''' and, for 24Q, on the financial year. Single quotes in orgId are doubled before it goes into
    ''' the SQL text.
    ''' </summary>
    Private Sub fillDeducteeCode(ByVal orgId As String, ByRef cmbbox As GridViewComboBoxColumn)
        Dim dt As DataTable
        If gCurrentFormCode <> "24Q" Then

            ' The UNION with a one-column blank select gives an empty choice, and UNION also drops
            ' duplicate codes. Outside 24Q, deductee types 0 and 1 are used.
            dt = ClsDLDataManager.getTable("Select '' As DeducteeCode From DeducteeMaster UNION Select DeducteeCode from DeducteeMaster where OrgID='" + Replace(orgId, "'", "''") + "' and deducteetype in (0,1)", True, False)
        Else
            ' From financial year 2023 on, 24Q codes come from the pickcode list 18 rather than
            ' the organisation's deductee master. Before that, types 0 and 2 are used.
            If gCurrentFinyear >= 2023 Then
                dt = ClsDLDataManager.getTable("Select distinct ItemValue As DeducteeCode from pickcode WHERE pickcode=18", True, False)
            Else
                dt = ClsDLDataManager.getTable("Select '' As DeducteeCode From DeducteeMaster UNION Select DeducteeCode from DeducteeMaster where OrgID='" + Replace(orgId, "'", "''") + "' and deducteetype in (0,2)", True, False)
            End If
        End If
        ' Display and value members are the same column, so the cell stores the code text that the
        ' user sees.
        cmbbox.DataSource = dt
        cmbbox.DisplayMember = "DeducteeCode"
        cmbbox.ValueMember = "DeducteeCode"
    End Sub

    ''' <summary>
    ''' For each row that is not deleted, the code looks up the deductee by PAN. If the PAN is one
    ''' of the placeholders PANNOTAVBL, PANAPPLIED or PANINVALID, it looks up by name instead. The
    ''' first match's DeducteeCode is written into the row. An exception outside the inner handlers
    ''' stops the loop, and the remaining rows keep their current codes.
    ''' </summary>
    Private Sub fillDeducteeCode()
        Try
            DtDeductee = GetDeducteeDetails() ' For each row in gridview. Find row from deductee master using pan. if not reuslt found then find using firstname
            Dim selectedItems() As DataRow = Nothing
            For i As Int32 = 0 To DSOrg.Tables(0).Rows.Count - 1

                If DSOrg.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then
                    If UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(i)("PAN").ToString))) <> "PANNOTAVBL" And UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(i)("PAN").ToString))) <> "PANAPPLIED" And UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(i)("PAN").ToString))) <> "PANINVALID" Then
                        ' Quotes in the PAN are doubled because DataTable.Select parses a filter
                        ' expression in which a single quote ends the string.
                        selectedItems = DtDeductee.Select("PAN='" & Replace(LTrim(RTrim(DSOrg.Tables(0).Rows(i)("PAN"))), "'", "''") & "'")
                    Else
                        Try
                            'Regex to remove irregular extra spaces
                            Dim sDeducteeName As String = Regex.Replace(DSOrg.Tables(0).Rows(i)("Deductee Name").ToString, "\s+", " ")
                            ' The name is compared with FirstName after runs of whitespace are
                            ' collapsed. For example, "RAM   KUMAR" is looked up as "RAM KUMAR".
                            selectedItems = DtDeductee.Select("FirstName='" & Replace(sDeducteeName, "'", "''") & "'")
                            If selectedItems.Count = 0 Then
                                ' The message is shown once for each unmatched row, so an import
                                ' with many unknown names prompts many times.
                                ShowMessage("Deductee Name " & sDeducteeName & " not found in Data bank. Please check deductee name before import data.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                            End If

                        Catch ex As Exception
                            ' A failed name lookup is only logged, and the empty array then sends
                            ' the row down the no-match branch.
                            Clslogger.LogInfo(" There may be some irregular characters or extra space in Deductee Name " & DSOrg.Tables(0).Rows(i).Item(1).ToString & " Kindly check")
                            selectedItems = New DataRow() {}
                        End Try
                    End If
                    If selectedItems.Length > 0 Then
                        Try
                            ' When several master rows share a PAN or a name, only the first one's
                            ' code is used.
                            DSOrg.Tables(0).Rows(i)("DeducteeCode") = selectedItems(0)!DeducteeCode
                        Catch ex As Exception

                        End Try
                    Else
                        ' For templates other than ANNEXUREII, an unmatched row's code is cleared
                        ' to an empty string. Both branches assign "", so the kind of PAN makes no
                        ' difference here.
                        If templateType <> "ANNEXUREII" Then
                            Try
                                If UCase(DSOrg.Tables(0).Rows(i)("PAN")) = "PANNOTAVBL" Or UCase(DSOrg.Tables(0).Rows(i)("PAN")) = "PANAPPLIED" Or UCase(DSOrg.Tables(0).Rows(i)("PAN")) = "PANINVALID" Then
                                    DSOrg.Tables(0).Rows(i)("DeducteeCode") = ""
                                Else
                                    DSOrg.Tables(0).Rows(i)("DeducteeCode") = ""
                                End If
                            Catch ex As Exception

                            End Try

                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        ' For 27Q and 27EQ, the imported "Deductee Code" text overrides the lookup result. Text
        ' containing " - " is cut at its first space, so "02 - Others" becomes "02". Other
        ' non-empty text is copied as it is, and an empty value keeps the looked-up code.
        If gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
            For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                Try
                    If DSOrg.Tables(0).Rows(i)("Deductee Code").ToString.Trim.Contains(" - ") Then
                        DSOrg.Tables(0).Rows(i)("DeducteeCode") = DSOrg.Tables(0).Rows(i)("Deductee Code").ToString.Trim.Substring(0, DSOrg.Tables(0).Rows(i)("Deductee Code").ToString.Trim.IndexOf(" "))
                    Else
                        If DSOrg.Tables(0).Rows(i)("Deductee Code").ToString.Trim <> "" Then
                            DSOrg.Tables(0).Rows(i)("DeducteeCode") = DSOrg.Tables(0).Rows(i)("Deductee Code")
                        End If
                    End If
                Catch ex As Exception
                    ' If the cut fails, the raw imported value is copied unchanged.
                    DSOrg.Tables(0).Rows(i)("DeducteeCode") = DSOrg.Tables(0).Rows(i)("Deductee Code")
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the current organisation's deductees filtered by deductee type: types 0 and 2 for
    ''' 24Q and types 0 and 1 otherwise. These are the same type sets the combo fill uses before
    ''' 2023.
    ''' </summary>
    Private Function GetDeducteeDetails() As DataTable
        If gCurrentFormCode = "24Q" Then
            Return ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("DeducteeType", "0,2", My.Settings.gCurrentOrgID, "", "", "", False, ""), True, False)
        Else
            Return ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("DeducteeType", "0,1", My.Settings.gCurrentOrgID, "", "", "", False, ""), True, False)
        End If
    End Function



#End Region

End Class
