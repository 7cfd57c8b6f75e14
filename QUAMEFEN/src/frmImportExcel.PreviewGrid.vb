' Builds the column layout of the import preview grid and binds it to the shared data set DSOrg.
' The layout depends on the import kind held in sImpType. It also depends on the round-off flags,
' the current form code and the financial year, all of which are read here but set elsewhere. The
' steps run in a fixed order: clear the grid, add typed columns with per-cell patterns, tidy some
' source data, copy each field name into the column name, bind to a named table, then run
' kind-specific follow-up calls. Because of Option Compare Text, every string comparison and
' Select Case match in this file ignores case, so "deductee" selects the same branch as
' "DEDUCTEE".
Option Compare Text

Imports Telerik.WinControls.UI


Partial Public Class FrmImportExcel
    Inherits RadForm

    ''' <summary>
    ''' Rebuilds the preview grid from scratch for the current sImpType, so calling it again for
    ''' another import kind replaces the earlier layout. If sImpType matches no case, the grid gets
    ''' only the serial-number column and keeps whatever DataMember it already had.
    ''' </summary>
    Private Sub loadOrganisationGrid()
        ' Columns and the old binding are both dropped first, so that the new DataMember and
        ' column set below do not mix with those of a previous import kind.
        dgv.Columns.Clear()
        dgv.DataSource = Nothing
        ' Error rows from an earlier preview are cleared so they are not shown against the newly
        ' loaded data.
        dgvErrorList.Rows.Clear()

        ' The serial-number column is always first and has an empty field name. It is therefore
        ' not bound to any table field, and the renaming loop below starts at index 1 to skip it.
        dgv.Columns.Add(createTextColumn("Sr.No.", "", 5, GetType(String), True, 70, "", False, True))
        ' Each case below only appends columns. Their order here is the visible order in the grid,
        ' and the TRANSACTION binding step depends on the position of the last column.
        Select Case sImpType
            ' "Others" shares the address layout with DEDUCTEE but skips the birth, joining,
            ' gender and father-name columns, and adds a recipient-type combo instead of a
            ' designation column.
            Case "DEDUCTEE", "Others"
                ' The free-text pattern allows letters, digits, spaces and a small set of
                ' punctuation marks. The trailing * lets it match an empty string, so a blank name
                ' passes this pattern.
                dgv.Columns.Add(createTextColumn("Name *", "Name", 75, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Flat No.", "FlatNo", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Premises Name", "Premises", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Road", "Road", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Area", "Area", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("City", "City", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                ' State is a combo rather than free text, which is why the state values in the
                ' source table are rewritten to upper case further down before binding.
                dgv.Columns.Add(createComboBoxColumn("State Name *", "State", 250, GetType(String), False))
                ' Pin code must be exactly six digits, for example "110001" passes while "11001"
                ' or "1100011" fail.
                dgv.Columns.Add(createTextColumn("Pin Code", "PinCode", 6, GetType(String), False, -1, "^[0-9]{6}$", False, True))
                ' In this layout the PAN column has an empty pattern, unlike the SALARY and
                ' deduction layouts, which enforce five letters, four digits and one letter.
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "", False, True))
                ' sImpType is tested twice in this case because the email column has to sit
                ' between the DEDUCTEE-only personal columns and the DEDUCTEE-only designation
                ' column.
                If sImpType = "DEDUCTEE" Then
                    dgv.Columns.Add(CreateDateColumn("Date of Birth *", "DateofBirth", 10, GetType(Date), False, -1, "", False, True))
                    dgv.Columns.Add(CreateDateColumn("Date of Joining *", "DateofJoining", 10, GetType(Date), False, -1, "", False, True))
                    dgv.Columns.Add(createComboBoxColumn("Gender *", "Gender", 200, GetType(String), False))
                    dgv.Columns.Add(createTextColumn("Father Name", "FatherName", 75, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                End If
                dgv.Columns.Add(createTextColumn("Email Address", "EmailID", 75, GetType(String), False, -1, "^([\.a-zA-Z0-9_\-])+@([a-zA-Z0-9_\-])+(([a-zA-Z0-9_\-])*\.([a-zA-Z0-9_\-])+)+$", False, True))
                If sImpType = "DEDUCTEE" Then
                    Label4.Text = "Deductee Master Data"
                    dgv.Columns.Add(createTextColumn("Designation *", "Designation", 20, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))

                ElseIf sImpType = "Others" Then
                    ' Both kinds in this case use the same caption; only the final column differs
                    ' between them.
                    Label4.Text = "Deductee Master Data"
                    dgv.Columns.Add(createComboBoxColumn("Recepient Type", "RecptType", 200, GetType(String), False))


                End If
                Dim i As Integer
                ' Runs over the first table of DSOrg before binding, so the stored State values
                ' already match the upper-case combo entries when the grid shows them.
                For i = 0 To DSOrg.Tables(0).Rows.Count - 1

                    ' One spelling of the state name is rewritten to the spelling "LAKHSWADEEP",
                    ' and every other value is only upper-cased. A null State becomes an empty
                    ' string through ToString.
                    If UCase(DSOrg.Tables(0).Rows(i)(("State")).ToString) = "LAKSHWADEEP" Then
                        DSOrg.Tables(0).Rows(i)(("State")) = UCase("LAKHSWADEEP")
                    Else
                        DSOrg.Tables(0).Rows(i)(("State")) = UCase(DSOrg.Tables(0).Rows(i)(("State")).ToString)
                    End If
                Next

            ' Transaction rows later need DeducteeCode, DeducteeID and FormCode fields. These are
            ' created in the source table during the binding step if the Excel data lacks them.
            Case "TRANSACTION"
                Label4.Text = "Transaction Data"
                dgv.Columns.Add(createTextColumn("Challan Serial No", "ChallanSerial", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("Deductee Name ", "Deductee Name", 75, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("Deductee Code", "DeducteeCode", 40, GetType(String), False, -1, "", False, True))
                ' Unlike the master layouts, the combos in TRANSACTION and DEPOSIT pass True as
                ' their last argument.
                dgv.Columns.Add(createComboBoxColumn("Section Code", "SectionCode", 200, GetType(String), True))
                ' roundoffanxflag picks the check for amounts. When it is False, the regular
                ' expression accepts digits with an optional one- or two-digit decimal part. When
                ' it is True, the "float" pattern is used instead.
                If roundoffanxflag = False Then
                    dgv.Columns.Add(CreateNumColumn("Payment Amount", "PaymentAmount", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                Else
                    dgv.Columns.Add(CreateNumColumn("Payment Amount", "PaymentAmount", 14, GetType(String), False, -1, "float", True, True))
                End If

                ' Both year-gated columns apply only to forms 27Q and 26Q. For example, 26Q in
                ' year 2019 gets only the one-crore column, 26Q in 2020 or later gets both, and
                ' 24Q in any year gets neither.
                If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2019 Then
                    If roundoffanxflag = False Then
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", 14, GetType(String), False, -1, "float", True, True))
                    End If
                End If
                ' This uses the same form test as above but a higher threshold, so this column
                ' always comes after the one-crore column when both are present.
                If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2020 Then
                    If roundoffanxflag = False Then
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 20 lakhs", "AmtPaidExeedTwentyLakh", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 20 lakhs", "AmtPaidExeedTwentyLakh", 14, GetType(String), False, -1, "float", True, True))
                    End If
                End If
                ' Both date columns are created with the Date type, while the amount columns keep
                ' their values as strings and rely on the pattern for checking.
                dgv.Columns.Add(CreateDateColumn("Date of Tax Deducted", "DateTaxDeducted", 10, GetType(Date), False, -1, "", True, True))
                dgv.Columns.Add(CreateDateColumn("Date of Amount Paid", "DateAmountPaid", 10, GetType(Date), False, -1, "", True, True))
                ' This is the same round-off switch as for the payment amount. The two branches
                ' add identical columns in identical order and differ only in the pattern text.
                If roundoffanxflag = False Then
                    dgv.Columns.Add(CreateNumColumn("TDS Amount User", "TDSAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("Surcharge Amount User", "SurchargeAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("EC Amount User", "ECAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("SHEC Amount User", "SHECAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    ' The total column passes False in the eighth argument, whereas every other
                    ' amount in this group passes True.
                    dgv.Columns.Add(CreateNumColumn("Total Amount User", "TotalAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", False, True))
                    dgv.Columns.Add(CreateNumColumn("Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(createComboBoxColumn("Reason For Non Deduction", "ReasonforNonDeduction", 100, GetType(String), True))
                    dgv.Columns.Add(CreateNumColumn("Total Value of Purchase", "TotalValueofPurchase", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                Else
                    dgv.Columns.Add(CreateNumColumn("TDS Amount User", "TDSAmtUser", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Surcharge Amount User", "SurchargeAmtUser", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("EC Amount User", "ECAmtUser", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("SHEC Amount User", "SHECAmtUser", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Total Amount User", "TotalAmtUser", 14, GetType(String), False, -1, "float", False, True))
                    dgv.Columns.Add(CreateNumColumn("Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(createComboBoxColumn("Reason For Non Deduction", "ReasonforNonDeduction", 100, GetType(String), True))
                    dgv.Columns.Add(CreateNumColumn("Total Value of Purchase", "TotalValueofPurchase", 14, GetType(String), False, -1, "float", True, True))
                End If
                ' DeducteeID and FormCode are added last and get -1 and False where the visible
                ' columns pass a width and True. The binding step below hides both.
                dgv.Columns.Add(createTextColumn("Deductee ID", "DeducteeID", -1, GetType(String), False, -1, "", False, False))
                ' FormCode has an empty field name, so the renaming loop leaves its Name empty.
                ' For that reason it is hidden later by index rather than by name.
                dgv.Columns.Add(createTextColumn("FormCode", "", -1, GetType(String), False, -1, "", False, False))

            ' Deposit field names are the Excel header texts themselves, spaces and punctuation
            ' included, and they must match the column names of the bound deposit table.
            Case "DEPOSIT"
                Label4.Text = "Challan Data"
                dgv.Columns.Add(createTextColumn("Challan Month", "Month", 10, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createComboBoxColumn("Section Code", "Section Code", 200, GetType(String), True))
                ' Every deposit amount uses the "float" pattern whatever the round-off flags hold.
                dgv.Columns.Add(CreateNumColumn("Income Tax", "TDS (Income Tax)", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Surcharge", "Surcharge", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Education Cess", "Education Cess", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Interest", "Interest", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Others", "Others", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Total Tax Deposited", "Total Tax Deposited", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(createTextColumn("Cheque/DD No (if any)", "Cheque/DD No (if any)", 15, GetType(String), False, -1, "", True, True))
                ' BSR Code must be exactly seven digits. The 24G receipt number below also needs
                ' seven digits, and the DDO sequence code needs five.
                dgv.Columns.Add(createTextColumn("BSR Code", "BSR Code", 7, GetType(String), False, -1, "^[0-9]{7}$", True, True))
                dgv.Columns.Add(CreateDateColumn("Date on which tax deposited", "Date on which tax deposited", 10, GetType(Date), False, -1, "", True, True))
                dgv.Columns.Add(createTextColumn("Transfer voucher / challan serial No", "Transfer voucher / challan serial No", 9, GetType(String), False, -1, "", True, True))
                ' The book-entry flag is the only check-box column in the grid, yet it is declared
                ' with the String type like the text columns.
                dgv.Columns.Add(CreateCheckColumn("Whether TDS deposited by book entry?", "Whether TDS deposited by book entry?", 5, GetType(String), False, -1, "", True, True))
                dgv.Columns.Add(createTextColumn("24G Receipt No", "24G Receipt No", 7, GetType(String), False, -1, "^[0-9]{7}$", True, True))
                dgv.Columns.Add(createTextColumn("DDO Seq Code", "DDO Seq Code", 5, GetType(String), False, -1, "^[0-9]{5}$", True, True))
                dgv.Columns.Add(CreateNumColumn("Interest 1", "Interest 1", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Others 1", "Others 1", 14, GetType(String), False, -1, "float", True, True))
                ' Called after all deposit columns exist but before DataSource and DataMember are
                ' set at the end of this method.
                ValidateBSRCode()

            ' Salary columns are keyed by schedule numbers, and the summed headers such as
            ' "332A+332B+332C-332D" are separate imported fields, not values computed here.
            Case "SALARY"
                Label4.Text = "Salary Data"
                dgv.Columns.Add(createTextColumn("EMP CODE", "EMP CODE", 40, GetType(String), False, -1, "", False, True))
                ' This PAN pattern needs five letters, four digits and one letter, for example
                ' "ABCDE1234F". With Option Compare Text and the explicit A-Za-z ranges,
                ' lower-case letters pass too.
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                ' roundoffsalflag is the salary counterpart of roundoffanxflag. False selects the
                ' regular expression for up to two decimals and True selects "float".
                If roundoffsalflag = False Then

                    dgv.Columns.Add(CreateNumColumn("332A", "332A", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("332B", "332B", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("332C", "332C", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("332D", "332D", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("332A+332B+332C-332D", "332A+332B+332C-332D", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("333A", "333A", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("333B", "333B", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("333A+333B", "333A+333B", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("334", "334", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("335", "335", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("336", "336", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("337", "337", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("338", "338", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("339", "339", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("340", "340", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("341", "341", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("342", "342", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("343E", "343E", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("343S", "343S", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("344", "344", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("345", "345", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("346", "346", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("347", "347", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                Else
                    ' The round-off branch lists the same headers in the same order as the branch
                    ' above, so the visible layout does not change with the flag.
                    dgv.Columns.Add(CreateNumColumn("332A", "332A", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("332B", "332B", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("332C", "332C", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("332D", "332D", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("332A+332B+332C-332D", "332A+332B+332C-332D", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("333A", "333A", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("333B", "333B", 14, GetType(Date), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("333A+333B", "333A+333B", 14, GetType(Date), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("334", "334", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("335", "335", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("336", "336", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("337", "337", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("338", "338", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("339", "339", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("340", "340", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("341", "341", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("342", "342", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("343E", "343E", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("343S", "343S", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("344", "344", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("345", "345", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("346", "346", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("347", "347", 14, GetType(String), False, -1, "float", True, True))
                End If


            ' The allowance, 80C and other-deduction layouts all start with the employee serial
            ' number and the PAN, using the same strict PAN pattern as SALARY.
            Case "ALLOWANCES"
                Label4.Text = "ALLOWANCES"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(CreateNumColumn("AMOUNT 332D", "AMOUNT 332D", 14, GetType(String), False, -1, "float", True, True))

            ' The case label must match sImpType exactly apart from case, commas included, and the
            ' same text is reused as the DataMember below.
            Case "DEDUCTIONS VIA 80C,80CCC,80CCD"
                Label4.Text = "DEDUCTIONS VIA 80C,80CCC,80CCD"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("SECTION", "SECTION", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(CreateNumColumn("GROSS AMOUNT", "GROSS AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("QUALIYFING AMOUNT", "QUALIYFING AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 337", "DEDUCTIBLE AMOUNT 337", 14, GetType(String), False, -1, "float", True, True))

            Case "DEDUCTIONS OTHER VIA"
                Label4.Text = "DEDUCTIONS OTHER VIA"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                ' The field name here is the long header text itself, so the source table must
                ' carry a column with exactly this name.
                dgv.Columns.Add(createTextColumn("SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", 100, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(CreateNumColumn("GROSS AMOUNT", "GROSS AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("QUALIYFING AMOUNT", "QUALIYFING AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 338", "DEDUCTIBLE AMOUNT 338", 14, GetType(String), False, -1, "float", True, True))

        End Select

        Dim i1 As Integer
        ' Starting at 1 skips the serial-number column. Each other column's Name is set to its
        ' FieldName so that later code can look columns up by field name, as
        ' dgv.Columns("DeducteeID") does below.
        For i1 = 1 To dgv.Columns.Count - 1
            dgv.Columns(i1).Name = dgv.Columns(i1).FieldName
        Next
        ' This is set before DataSource is assigned, so binding does not add a column for every
        ' field of the table. Source fields without a column declared above stay out of the grid.
        dgv.AutoGenerateColumns = False


        ' The grid binds to the whole data set, and the DataMember chosen next selects which table
        ' supplies the rows.
        dgv.DataSource = DSOrg

        Select Case sImpType
            Case "DEDUCTEE"
                dgv.DataMember = "DeducteeMaster"

            Case "DEPOSIT"
                ' The deposit table depends on the financial year. 2013 or any later year binds
                ' "HeadEntryTaxDeposit2013", and 2012 or earlier binds "HeadEntryTaxDeposit".
                Select Case gCurrentFinyear
                    Case 2013 To Integer.MaxValue
                        dgv.DataMember = "HeadEntryTaxDeposit2013"

                    Case Else
                        dgv.DataMember = "HeadEntryTaxDeposit"

                End Select

            ' This binds to the same table as DEDUCTEE, since both kinds share one master layout.
            Case "Others"
                dgv.DataMember = "DeducteeMaster"

            Case "TRANSACTION"
                ' Each missing field is added to the first table only when absent, so rerunning
                ' this method on the same data does not try to add a duplicate column.
                If DSOrg.Tables(0).Columns.Contains("DeducteeCode") = False Then DSOrg.Tables(0).Columns.Add(createDataColumn("DeducteeCode", GetType(String), True))
                If DSOrg.Tables(0).Columns.Contains("DeducteeID") = False Then DSOrg.Tables(0).Columns.Add(createDataColumn("DeducteeID", GetType(String), True))
                If DSOrg.Tables(0).Columns.Contains("FormCode") = False Then DSOrg.Tables(0).Columns.Add(createDataColumn("FormCode", GetType(String), True))
                ' The DataMember is set only after the extra fields exist, so the hidden
                ' DeducteeID column binds to a real field.
                dgv.DataMember = "DeducteeTransactions"
                ' This name lookup works only because the renaming loop has already copied the
                ' field name into the column name.
                dgv.Columns("DeducteeID").IsVisible = False
                ' The last column is FormCode, whose Name is empty, so it is hidden by position.
                ' Any column appended after FormCode in the TRANSACTION case would be hidden in
                ' its place.
                dgv.Columns(dgv.Columns.Count - 1).IsVisible = False
                ' Called last, after the grid is bound and the helper fields exist in the source
                ' table.
                fillDeducteeCode()

            ' The remaining kinds bind to a table named exactly like their sImpType value.
            Case "SALARY"
                dgv.DataMember = "SALARY"

            Case "ALLOWANCES"
                dgv.DataMember = "ALLOWANCES"

            Case "DEDUCTIONS VIA 80C,80CCC,80CCD"
                dgv.DataMember = "DEDUCTIONS VIA 80C,80CCC,80CCD"

            Case "DEDUCTIONS OTHER VIA"
                dgv.DataMember = "DEDUCTIONS OTHER VIA"

        End Select
    End Sub


End Class
