' Builds one tab page that shows a DSOrg table in a Telerik RadGridView. The columns are declared
' by hand, and the set is chosen by the sheet name and by the form-wide values sImpType,
' gCurrentFormCode, gCurrentFinyear and roundoffanxflag. Next it renames those columns by position
' from the same-named DSOrg table, binds the grid to that table and appends the page to
' TabControl1. Option Compare Text makes every string comparison below case-insensitive, including
' each Select Case label. DSOrg must already hold the table before the call, and the form's dgv
' field ends up pointing at the grid built by the latest call.
Option Compare Text
Imports Telerik.WinControls.UI
Partial Public Class FrmImportExcel
    Inherits RadForm

    ''' <summary>
    ''' TabName has three roles: it is the tab caption and name, it picks the column branch, and it
    ''' is the key of the DSOrg table read for renaming and binding. A name matching no Case label
    ''' gives a grid with only the Sr.No. column. A name with no table in DSOrg fails at the
    ''' renaming loop, because DataSet.Tables returns Nothing for an unknown name and the loop
    ''' header sits outside the Try.
    ''' </summary>
    Private Sub CreateTabPageDataGridView(ByVal TabName As String, ByVal Dt As DataTable)
        Dim TabPageExcel As New TabPage
        TabPageExcel.Text = TabName
        TabPageExcel.Name = TabName
        Dim dgv As New RadGridView

        dgv.AllowAddNewRow = False
        dgv.AllowAutoSizeColumns = True
        dgv.AllowDeleteRow = False
        dgv.AllowAddNewRow = False
        ' With generation off, the grid shows only the columns declared here. A table column with
        ' no declared counterpart stays in DSOrg but is not displayed.
        dgv.AutoGenerateColumns = False
        ' Every layout starts with this Sr.No. column, so it is always grid column 0 and receives
        ' the name of the table's first column in the renaming loop below.
        dgv.Columns.Add(createTextColumn("Sr.No.", "Sr.No.", 5, GetType(String), True, 70, "", False, True))
        ' Labels match regardless of letter case because of Option Compare Text, so a sheet named
        ' "Salary" takes the SALARY branch.
        Select Case TabName
            ' TabName picks this branch, but sImpType picks the columns that differ between
            ' deductee and other-party sheets. If the two disagree, for example TabName "DEDUCTEE"
            ' with sImpType "Others", the grid gets the Others-only columns.
            Case "DEDUCTEE", "Others"

                ' The pattern accepts an empty value or any run of letters, digits and the
                ' characters . - , ' _ space / ( ) # & ; and colon. For example "Flat 4-B, Road
                ' (East)" matches, while a value containing @ or a double quote does not. The same
                ' pattern is reused for the address parts that follow.
                dgv.Columns.Add(createTextColumn("Name *", "Name", 75, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Flat No.", "FlatNo", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Premises Name", "Premises", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Road", "Road", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Area", "Area", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("City", "City", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createComboBoxColumn("State Name *", "State", 250, GetType(String), False))
                ' Pin code must be exactly six digits: "123456" passes, while "12345" and "12345A"
                ' fail. The 6 passed beside it equals that digit count.
                dgv.Columns.Add(createTextColumn("Pin Code", "PinCode", 6, GetType(String), False, -1, "^[0-9]{6}$", False, True))
                ' PAN carries no pattern in this layout, unlike the salary and detail layouts
                ' further down, which require five letters, four digits and one letter.
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "", False, True))
                ' Birth date, joining date, gender and father name are added only for deductee
                ' imports. They sit between PAN and email, so their presence shifts every later
                ' column by four positions in the renaming loop.
                If sImpType = "DEDUCTEE" Then
                    dgv.Columns.Add(CreateDateColumn("Date of Birth *", "DateofBirth", 10, GetType(DateTime), False, -1, "", False, True))
                    dgv.Columns.Add(CreateDateColumn("Date of Joining *", "DateofJoining", 10, GetType(DateTime), False, -1, "", False, True))
                    dgv.Columns.Add(createComboBoxColumn("Gender *", "Gender", 200, GetType(String), False))
                    dgv.Columns.Add(createTextColumn("Father Name", "FatherName", 75, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                End If
                ' The email pattern needs one or more letters, digits, dots, underscores or
                ' hyphens, then an @, a domain label, and at least one further dot followed by a
                ' label. A value with no dot after the @ is rejected, and unlike the name pattern
                ' an empty string does not match.
                dgv.Columns.Add(createTextColumn("Email Address", "EmailID", 75, GetType(String), False, -1, "^([\.a-zA-Z0-9_\-])+@([a-zA-Z0-9_\-])+(([a-zA-Z0-9_\-])*\.([a-zA-Z0-9_\-])+)+$", False, True))
                ' Designation is the last deductee-only column; the Others arm instead adds
                ' recipient type, TIN, contact number and address.
                If sImpType = "DEDUCTEE" Then
                    dgv.Columns.Add(createTextColumn("Designation *", "Designation", 20, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                ElseIf sImpType = "Others" Then
                    dgv.Columns.Add(createComboBoxColumn("Recepient Type", "RecptType", 200, GetType(String), False))
                    dgv.Columns.Add(createTextColumn("TIN", "TIN", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                    dgv.Columns.Add(createTextColumn("ContactNo", "ContactNo", 15, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                    dgv.Columns.Add(createTextColumn("Address", "Address", 150, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                    ' Residential status and permanent establishment are added only from financial
                    ' year 2017 on; for 2016 and earlier the Others layout ends at Address.
                    If (gCurrentFinyear >= 2017) Then
                        dgv.Columns.Add(createComboBoxColumn("Residential status", "IsDeducteeResident", 200, GetType(String), False))
                        dgv.Columns.Add(createComboBoxColumn("Permanent establishment", "PermanentEstablishment", 5, GetType(String), False))
                    End If
                End If
                ' For either of these tabs, this loop rewrites the first table in DSOrg rather
                ' than the TabName table. That table must have a State column, or the row indexer
                ' throws. A null State becomes an empty string through ToString.
                For i As Integer = 0 To DSOrg.Tables(0).Rows.Count - 1
                    ' The spelling LAKSHWADEEP, in any letter case, is replaced with LAKHSWADEEP.
                    ' Every other state is just upper-cased, so "Kerala" becomes "KERALA".
                    If UCase(DSOrg.Tables(0).Rows(i).Item("State").ToString) = "LAKSHWADEEP" Then
                        DSOrg.Tables(0).Rows(i).Item("State") = UCase("LAKHSWADEEP")
                    Else
                        DSOrg.Tables(0).Rows(i).Item("State") = UCase(DSOrg.Tables(0).Rows(i).Item("State").ToString)
                    End If
                Next
            ' TRANSACTION columns depend on three settings: form code and financial year add
            ' optional columns, and roundoffanxflag swaps the two-decimal amount pattern for the
            ' string "float".
            Case "TRANSACTION"

                dgv.Columns.Add(createTextColumn("Challan Serial No", "ChallanSerial", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("Deductee Name ", "Deductee Name", 75, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("Deductee Code", "DeducteeCode", 40, GetType(String), False, -1, "", False, True))

                dgv.Columns.Add(createComboBoxColumn("Section Code", "SectionCode", 200, GetType(String), True))
                ' For form 27Q or 26Q from financial year 2019 on, an extra column follows Section
                ' Code. The parentheses group the two form-code tests before And applies, so 24Q
                ' in 2021 gets no extra column while 26Q in 2019 does. Or and And here evaluate
                ' both sides, which is harmless for these plain comparisons.
                If (((gCurrentFormCode = "27Q") Or (gCurrentFormCode = "26Q")) And gCurrentFinyear >= 2019) Then
                    dgv.Columns.Add(CreateNumColumn("194NF to payment exceed 1 crore", "IsNotFiledThreePreceeding", 10, GetType(String), False, -1, "", False, True))
                End If
                ' With roundoffanxflag False, the amount must be digits with at most two decimals.
                ' "1500" and "1500.5" match, but "1500.555" and "-10" do not, because this pattern
                ' is anchored at both ends. With the flag True, the helper receives "float" where
                ' a pattern would go.
                If roundoffanxflag = False Then
                    dgv.Columns.Add(CreateNumColumn("Payment Amount", "PaymentAmount", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?$", True, True))
                Else
                    dgv.Columns.Add(CreateNumColumn("Payment Amount", "PaymentAmount", 14, GetType(String), False, -1, "float", True, True))

                End If
                ' This uses the same form and year test as above. For 26Q in financial year 2019
                ' it adds the one-crore column but not the twenty-lakh column, which needs 2020 or
                ' later.
                If (((gCurrentFormCode = "27Q") Or (gCurrentFormCode = "26Q")) And gCurrentFinyear >= 2019) Then
                    If roundoffanxflag = False Then
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", 14, GetType(String), False, -1, "float", True, True))

                    End If
                End If

                ' From 2020, 27Q and 26Q also get the twenty-lakh column, so every later column
                ' sits one position further right than in 2019. The table read for renaming must
                ' follow the same layout for names to line up.
                If (((gCurrentFormCode = "27Q") Or (gCurrentFormCode = "26Q")) And gCurrentFinyear >= 2020) Then
                    If roundoffanxflag = False Then
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 20 lakhs", "AmtPaidExeedTwentyLakh", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 20 lakhs", "AmtPaidExeedTwentyLakh", 14, GetType(String), False, -1, "float", True, True))

                    End If
                End If


                ' Both date columns are declared with DateTime type, while the amount columns
                ' around them are declared as String.
                dgv.Columns.Add(CreateDateColumn("Date of Tax Deducted", "DateTaxDeducted", 10, GetType(DateTime), False, -1, "", True, True))
                dgv.Columns.Add(CreateDateColumn("Date of Amount Paid", "DateAmountPaid", 10, GetType(DateTime), False, -1, "", True, True))
                ' Both arms add the same columns in the same order and differ only in the pattern
                ' argument. A column added to one arm alone would shift later positions for that
                ' flag value only.
                If roundoffanxflag = False Then
                    dgv.Columns.Add(CreateNumColumn("TDS Amount User", "TDSAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("Surcharge Amount User", "SurchargeAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    ' Only the header changes with the year: above 2017 it reads Health & EC,
                    ' otherwise EC, and the second argument stays ECAmtUser. Financial year 2017
                    ' therefore still shows EC Amount User, though the Others layout uses 2017 as
                    ' its own threshold.
                    If gCurrentFinyear > 2017 Then
                        dgv.Columns.Add(CreateNumColumn("Health & EC Amount User", "ECAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("EC Amount User", "ECAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    End If

                    dgv.Columns.Add(CreateNumColumn("SHEC Amount User", "SHECAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("Total Amount User", "TotalAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", False, True))
                    dgv.Columns.Add(CreateNumColumn("Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(createComboBoxColumn("Reason For Non Deduction", "ReasonforNonDeduction", 100, GetType(String), True))

                    dgv.Columns.Add(CreateNumColumn("Total Value of Purchase", "TotalValueofPurchase", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                Else
                    dgv.Columns.Add(CreateNumColumn("TDS Amount User", "TDSAmtUser", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Surcharge Amount User", "SurchargeAmtUser", 14, GetType(String), False, -1, "float", True, True))
                    If gCurrentFinyear > 2017 Then
                        dgv.Columns.Add(CreateNumColumn("Health & EC Amount User", "ECAmtUser", 14, GetType(String), False, -1, "float", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("EC Amount User", "ECAmtUser", 14, GetType(String), False, -1, "float", True, True))

                    End If


                    dgv.Columns.Add(CreateNumColumn("SHEC Amount User", "SHECAmtUser", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Total Amount User", "TotalAmtUser", 14, GetType(String), False, -1, "float", False, True))
                    dgv.Columns.Add(CreateNumColumn("Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(createComboBoxColumn("Reason For Non Deduction", "ReasonforNonDeduction", 100, GetType(String), True))
                    dgv.Columns.Add(CreateNumColumn("Total Value of Purchase", "TotalValueofPurchase", 14, GetType(String), False, -1, "float", True, True))


                End If

                ' Deductee ID and FormCode get -1 and False in the third and last positions,
                ' unlike their neighbours, and FormCode also gets an empty second argument. Their
                ' slots still count in the positional renaming.
                dgv.Columns.Add(createTextColumn("Deductee ID", "DeducteeID", -1, GetType(String), False, -1, "", False, False))
                dgv.Columns.Add(createTextColumn("FormCode", "", -1, GetType(String), False, -1, "", False, False))


                dgv.Columns.Add(createTextColumn("Certificate No ", "CertificateNo", 15, GetType(String), False, -1, "", False, True))
                ' Only form 27Q gets the DTAA rate, nature of remittance, acknowledgement number
                ' and country columns. They are appended after Certificate No, so earlier
                ' positions are the same for every form code.
                If gCurrentFormCode = "27Q" Then
                    dgv.Columns.Add(createComboBoxColumn("TDS IT DTAA Rate", "TDSDTAARate", 1, GetType(String), True))
                    dgv.Columns.Add(createComboBoxColumn("Nature of Remittance", "Natureofremittance", 250, GetType(String), True))
                    dgv.Columns.Add(createTextColumn("UniqueACK NO", "UNIACKNO", 15, GetType(String), False, -1, "", False, True))
                    dgv.Columns.Add(createComboBoxColumn("Country Made", "CountryMade", 250, GetType(String), True))
                End If
            ' DEPOSIT amounts take "float" regardless of roundoffanxflag. Several second arguments
            ' here contain spaces or punctuation, such as "TDS (Income Tax)".
            Case "DEPOSIT"

                dgv.Columns.Add(createTextColumn("Challan Month", "Month", 10, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createComboBoxColumn("Section Code", "Section Code", 200, GetType(String), True))
                dgv.Columns.Add(CreateNumColumn("Income Tax", "TDS (Income Tax)", 14, GetType(String), False, -1, "float", True, True))

                dgv.Columns.Add(CreateNumColumn("Surcharge", "Surcharge", 14, GetType(String), False, -1, "float", True, True))
                ' Above 2017 the cess header mentions health; the second argument stays "Education
                ' Cess" in both cases.
                If gCurrentFinyear > 2017 Then
                    dgv.Columns.Add(CreateNumColumn("Health & Education Cess", "Education Cess", 14, GetType(String), False, -1, "float", True, True))
                Else
                    dgv.Columns.Add(CreateNumColumn("Education Cess", "Education Cess", 14, GetType(String), False, -1, "float", True, True))
                End If

                dgv.Columns.Add(CreateNumColumn("Fees", "Fees", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Interest", "Interest", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Others", "Others", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Total Tax Deposited", "Total Tax Deposited", 14, GetType(String), False, -1, "float", True, True))
                ' BSR code and 24G receipt number must be exactly seven digits, and DDO sequence
                ' code exactly five, for example "1234567" and "12345". Any other length or a
                ' non-digit fails.
                dgv.Columns.Add(createTextColumn("BSR Code", "BSR Code", 7, GetType(String), False, -1, "^[0-9]{7}$", True, True))
                dgv.Columns.Add(CreateDateColumn("Date on which tax deposited", "Date on which tax deposited", 10, GetType(DateTime), False, -1, "", True, True))
                dgv.Columns.Add(createTextColumn("Transfer voucher / challan serial No", "Transfer voucher / challan serial No", 9, GetType(String), False, -1, "", True, True))
                ' The book-entry flag uses the check-column helper but is still declared with
                ' String type.
                dgv.Columns.Add(CreateCheckColumn("Whether TDS deposited by book entry?", "Whether TDS deposited by book entry?", 5, GetType(String), False, -1, "", True, True))

                dgv.Columns.Add(createTextColumn("24G Receipt No", "24G Receipt No", 7, GetType(String), False, -1, "^[0-9]{7}$", True, True))
                dgv.Columns.Add(createTextColumn("DDO Seq Code", "DDO Seq Code", 5, GetType(String), False, -1, "^[0-9]{5}$", True, True))
                ' Minor Head is the only combo column in this method declared with Integer type.
                dgv.Columns.Add(createComboBoxColumn("Minor Head", "Minor Head", 3, GetType(Integer), True))
                dgv.Columns.Add(CreateNumColumn("Interest 1", "Interest 1", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Others 1", "Others 1", 14, GetType(String), False, -1, "float", True, True))
                ' ValidateBSRCode runs right after the columns are declared. At that point this
                ' grid is not yet bound to DSOrg, and Me.dgv does not yet point at it.
                ValidateBSRCode()

            Case "SALARY"
                ' Financial year 2024 and later use this layout; 2023 and earlier take the Else
                ' arm. Both arms open with the same columns up to [347] and then diverge.
                If gCurrentFinyear >= 2024 Then
                    dgv.Columns.Add(createTextColumn("[New tax regime u/s 115BAC]", "opt115BAC", 14, GetType(String), False, -1, "", True, True))
                    dgv.Columns.Add(createTextColumn("EMP CODE", "EMP CODE", 40, GetType(String), False, -1, "", False, True))
                    ' PAN must be five letters, four digits and one letter, ten characters in all.
                    ' "ABCDE1234F" matches, but "ABCD12345F" does not.
                    dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                    dgv.Columns.Add(CreateNumColumn("[335]", "335", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[336]", "336", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[337]", "337", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[337]", "347", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[347]", "[347]", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    ' The bracketed numbers and formula-like strings such as 335+336+337-347 are
                    ' only header and name text. Nothing in this method adds the values, and each
                    ' amount is checked only against the digits-and-decimals pattern.
                    dgv.Columns.Add(CreateNumColumn("[338] = 335+336+337-347", "[338] = 335+336+337-347", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[339]", "339", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[338+339]", "340=(338+339)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[348]", "348", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[349]", "349", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[350]", "350", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[338+339-(348+349+350)] [351]", "351=(338+339-(348+349+350))", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[352]", "352", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[354]", "354", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[351+352+354) [355]", "355=(351+352+354)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[356+357+358]", "356", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[359+360+361+362+363+364+365]", "365", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[356+357+358+359+360+361+362+363+364 +365] [376]", "376=(356+357+358+359+360+361+362+363+364+365)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    ' In this layout 380 follows 376 directly, and 366 to 375 from the older
                    ' layout are absent. From here on, column positions differ between the two
                    ' arms.
                    dgv.Columns.Add(CreateNumColumn("(355-379) [380]", "380=(355-379)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[381]", "381", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[382]", "382", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[383]", "383", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[384]", "384", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[385]", "385", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[381+383+384-(382+385)] [386]", "386=(381+383+384-(382+385))", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[387]", "387", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[388]", "388", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("(387+388+388A) [389]", "389=(387+388+388A)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("(386-389) [390]", "390=(386-389)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    ' Here [378] comes after 390 and is a text column with no pattern. 388A
                    ' follows it as the final column, whereas in the older layout [378] is last.
                    dgv.Columns.Add(createTextColumn("[378]", "378", 14, GetType(String), False, -1, "", True, True))

                    dgv.Columns.Add(CreateNumColumn("(388) [388A]", "388A", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                Else

                    dgv.Columns.Add(createTextColumn("[New tax regime u/s 115BAC]", "opt115BAC", 14, GetType(String), False, -1, "", True, True))
                    dgv.Columns.Add(createTextColumn("EMP CODE", "EMP CODE", 40, GetType(String), False, -1, "", False, True))
                    dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                    dgv.Columns.Add(CreateNumColumn("[335]", "335", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[336]", "336", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[337]", "337", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[337]", "347", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[347]", "[347]", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[338] = 335+336+337-347", "338=(335+336+337-347)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[339]", "339", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[338+339]", "340=(338+339)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[348]", "348", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[349]", "349", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[350]", "350", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[338+339-(348+349+350)] [351]", "351=(338+339-(348+349+350))", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[352", "352", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[354]", "354", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[355]", "355=(351+352+354)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[356+357+358]", "356", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[359+360+361+362+363+364+365]", "365", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    ' The older layout carries 366 to 377 between 365 and 378. Their second
                    ' arguments spell relationships such as 367=(355-366), but again no arithmetic
                    ' happens here.
                    dgv.Columns.Add(CreateNumColumn("[366]", "366=(356+365)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[367]", "367=(355-366)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[368]", "368", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[369]", "369", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[370]", "370", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[371]", "371", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[372]", "372", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[373]", "373=(368+370+371-(369+372))", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[374]", "374", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("[375]", "375", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[376]", "376=(374+375)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(CreateNumColumn("[377]", "377=(373-376)", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    dgv.Columns.Add(createTextColumn("[378]", "378", 14, GetType(String), False, -1, "", True, True))
                End If

            ' The remaining cases each describe one per-employee detail sheet. Each opens with an
            ' employee serial number and an employee PAN checked against the five-letters,
            ' four-digits, one-letter pattern.
            Case "ALLOWANCES"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                ' This sheet's PAN column takes "PAN" as its second argument, while the other
                ' detail sheets use "EMP PAN NO".
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "PAN", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("Exempt section", "Exempt section", 200, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("SECTION", "SECTION", 200, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String), False, -1, "", False, True))


                dgv.Columns.Add(CreateNumColumn("AMOUNT 332D", "AMOUNT 347", 14, GetType(String), False, -1, "float", True, True))
            Case "LANDLORD DETAILS"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("Landlord Name", "Landlord Name", 200, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("Landlord PAN", "Landlord Pan", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
            Case "LENDER DETAILS"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("Lender Name", "Lender Name", 200, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("Lender PAN", "Lender Pan", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
            Case "SUPERANNUATION FUND"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("Name of superannuation fund", "Name of superannuation fund", 200, GetType(String), False, -1, "", False, True))
                ' The superannuation period is given as two separate DateTime columns, from-date
                ' then to-date.
                dgv.Columns.Add(CreateDateColumn("Date from superannuation fund", "Date from superannuation fund", 10, GetType(DateTime), False, -1, "", True, True))
                dgv.Columns.Add(CreateDateColumn("Date to superannuation fund", "Date to superannuation fund", 10, GetType(DateTime), False, -1, "", True, True))
                dgv.Columns.Add(CreateNumColumn("Amount of principal and interest", "Amount of principal and interest", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Average rate of deduction of tax", "Average rate of deduction of tax", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Amount of tax deducted on repayment of superannuation fund", "Amount of tax deducted on repayment of superannuation fund", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Gross total superannuation fund", "Gross total superannuation fund", 14, GetType(String), False, -1, "float", True, True))
            ' Two labels reach this branch: the sheet name with spaces and commas, and the same
            ' text with them removed.
            Case "DEDUCTIONS VIA 80C,80CCC,80CCD", "DEDUCTIONSVIA80C80CCC80CCD"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("SECTION", "SECTION", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String), False, -1, "", False, True))


                dgv.Columns.Add(CreateNumColumn("GROSS AMOUNT", "GROSS AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("QUALIYFING AMOUNT", "QUALIYFING AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 356", "DEDUCTIBLE AMOUNT 356", 14, GetType(String), False, -1, "float", True, True))
            Case "DEDUCTIONS OTHER VIA"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", 100, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(CreateNumColumn("GROSS AMOUNT", "GROSS AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("QUALIYFING AMOUNT", "QUALIYFING AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 365", "DEDUCTIBLE AMOUNT 365", 14, GetType(String), False, -1, "float", True, True))
            ' Nature of perquisites is a combo column, and the three amounts after it take
            ' "float". The chargeable amount is its own input column; it is not computed here from
            ' value minus recovery.
            Case "PERQUISITES"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createComboBoxColumn("Nature of perquisites", "PerquisitesName", 200, GetType(String), True))
                dgv.Columns.Add(CreateNumColumn("Value of perquisites as per rules (Rs.)", "ValueofPerq", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Amount, if any, recovered from the employee (Rs.)", "AmtRecovered", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Amount of perquisite chargeable to tax (Rs.)(Col. D-Col. E)", "AmtChargeable", 14, GetType(String), False, -1, "float", True, True))
        End Select

        ' Grid column i takes the name of table column i, so names come from column order rather
        ' than header text. If the table has more columns than the grid, say 12 against 10,
        ' indices 10 and 11 throw and are skipped. If the grid has more, its trailing columns keep
        ' the names the helpers gave them.
        For i As Integer = 0 To DSOrg.Tables(TabName).Columns.Count - 1
            ' The empty Catch discards each failed rename individually, so one bad index does not
            ' stop the remaining ones.
            Try
                dgv.Columns(i).Name = DSOrg.Tables(TabName).Columns(i).ColumnName
            Catch ex As Exception
            End Try
        Next
        ' The form-level dgv field is overwritten on every call, so after several tabs are built
        ' it refers to the grid of the last one.
        Me.dgv = dgv
        TabPageExcel.Controls.Add(dgv)
        dgv.Dock = DockStyle.Fill
        dgv.Visible = True
        dgv.AllowDragToGroup = False
        ' Binding happens only after all columns are declared and named. With AutoGenerateColumns
        ' off, the table named by DataMember supplies rows but adds no columns.
        dgv.DataSource = DSOrg
        dgv.DataMember = TabName
        ' Fitting widths to all cells runs after binding so it measures the loaded values. Every
        ' cell is visited, so the cost grows with the row count.
        dgv.BestFitColumns(BestFitColumnMode.AllCells)

        ' The page is appended only once its grid is built, bound and sized, and it lands after
        ' any tabs already in TabControl1.
        TabControl1.TabPages.Add(TabPageExcel)
    End Sub

End Class
