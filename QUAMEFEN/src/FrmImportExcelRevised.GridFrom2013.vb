' Builds the import preview grid for the import type held in sImpType, rewrites the loaded DSOrg
' rows into the form the grid expects, and then binds the grid. The grid is reset first. A fixed
' Sr.No. column is added, then the columns for that type; which columns appear, and their headers
' and patterns, also depend on gCurrentFormCode, gCurrentFinyear and the round-off flags. Column
' Names are then copied from FieldNames. DSOrg rows are normalised in place (state spellings,
' section codes, remittance and country codes, blank salary figures), and the grid is bound to the
' table for the type. Option Compare Text makes every = and Select Case string test in this file
' case-insensitive.
Option Compare Text
Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm
#Region "Load Grid"

    ''' <summary>
    ''' Must run after DSOrg has been loaded with the table for sImpType, because the DataMember set
    ''' at the end and the row rewrites in the middle all read named tables from it.
    ''' </summary>
    Private Sub loadOrganisationGrid2013()
        ' Columns and binding are both dropped so that columns from a previously loaded import
        ' type cannot survive into this one; errors from an earlier pass are cleared with them.
        dgv.Columns.Clear()
        dgv.DataSource = Nothing
        dgvErrorList.Rows.Clear()

        '////Insert SrNo column at first place.
        dgv.Columns.Add(createTextColumn("Sr.No.", "", 5, GetType(String), True, 70, "", False, True))
        ' ii is shared by the state loop and the rename loop, which never overlap.
        Dim ii As Integer
        ' Because of Option Compare Text, a value such as "others" or "Transaction" still reaches
        ' the matching case.
        Select Case sImpType
            Case "DEDUCTEE", "Others"
                ' The pattern accepts letters, digits and the characters . - , ' _ space / ( ) # &
                ' ; : in any number; because of the trailing *, an empty name also matches, e.g.
                ' "Flat 4/B, Main Rd." passes and "Name@1" fails.
                dgv.Columns.Add(createTextColumn("Name *", "Name", 75, GetType(String), , , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$"))
                dgv.Columns.Add(createTextColumn("Flat No.", "FlatNo", 25, GetType(String), , , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$"))
                dgv.Columns.Add(createTextColumn("Premises Name", "Premises", 25, GetType(String), , , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$"))
                dgv.Columns.Add(createTextColumn("Road", "Road", 25, GetType(String), , , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$"))
                dgv.Columns.Add(createTextColumn("Area", "Area", 25, GetType(String), , , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$"))
                dgv.Columns.Add(createTextColumn("City", "City", 25, GetType(String), , , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$"))
                dgv.Columns.Add(createComboBoxColumn("State Name *", "State", 250))
                ' Exactly six digits: "400001" passes, "40001" and "4000 01" fail.
                dgv.Columns.Add(createTextColumn("Pin Code", "PinCode", 6, GetType(String), , , "^[0-9]{6}$"))
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10))
                ' The deductee-only block sits between PAN and Email, so column order differs
                ' between DEDUCTEE and Others, and code that uses column positions must take that
                ' into account.
                If sImpType = "DEDUCTEE" Then
                    dgv.Columns.Add(CreateDateColumn("Date of Birth *", "DateofBirth", 10))
                    dgv.Columns.Add(CreateDateColumn("Date of Joining *", "DateofJoining", 10))
                    dgv.Columns.Add(createComboBoxColumn("Gender *", "Gender", 200)) ''Gender
                    dgv.Columns.Add(createTextColumn("Father Name", "FatherName", 75, GetType(String), , , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$")) 'Fathers_Name
                End If
                dgv.Columns.Add(createTextColumn("Email Address", "EmailID", 75, GetType(String), , , "^([\.a-zA-Z0-9_\-])+@([a-zA-Z0-9_\-])+(([a-zA-Z0-9_\-])*\.([a-zA-Z0-9_\-])+)+$")) 'Email
                If sImpType = "DEDUCTEE" Then
                    ' The DEDUCTEE and Others branches set the same caption and differ only in the
                    ' last column (Designation or Recipient Type).
                    Me.Label4.Text = "Deductee Master Data"
                    dgv.Columns.Add(createTextColumn("Designation *", "Designation", 20, GetType(String), , , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$"))
                ElseIf sImpType = "Others" Then
                    Me.Label4.Text = "Deductee Master Data"
                    dgv.Columns.Add(createComboBoxColumn("Recepient Type", "RecptType", 200))
                End If
                ' State values in the first DSOrg table are rewritten in place so that they match
                ' the spellings used here: three names are mapped to alternate upper-case
                ' spellings and every other value is simply upper-cased. A null state becomes an
                ' empty string through ToString.
                For ii = 0 To DSOrg.Tables(0).Rows.Count - 1
                    ' UCase is kept, but under Option Compare Text the comparison would match
                    ' "Odisha" or "odisha" without it.
                    If UCase(DSOrg.Tables(0).Rows(ii)("State").ToString()) = "LAKSHWADEEP" Then
                        DSOrg.Tables(0).Rows(ii)("State") = UCase("LAKHSWADEEP")
                    ElseIf UCase(DSOrg.Tables(0).Rows(ii)("State").ToString()) = "ODISHA" Then
                        DSOrg.Tables(0).Rows(ii)("State") = UCase("ORISSA")
                    ElseIf UCase(DSOrg.Tables(0).Rows(ii)("State").ToString()) = "UTTARAKHAND" Then
                        DSOrg.Tables(0).Rows(ii)("State") = UCase("UTTARANCHAL")
                    Else
                        DSOrg.Tables(0).Rows(ii)("State") = UCase(DSOrg.Tables(0).Rows(ii)("State").ToString())
                    End If
                Next

            Case "TRANSACTION"
                Me.Label4.Text = "Transaction Data"
                ' Transaction columns: the order of the Add calls sets column positions, and the
                ' later code hides column 18 by index, so adding or removing a column above
                ' Deductee ID shifts that index.
                dgv.Columns.Add(createTextColumn("Challan Serial No", "ChallanSerial", 40, GetType(String)))
                dgv.Columns.Add(createTextColumn("Deductee Name ", "Deductee Name", 75, GetType(String)))
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10))
                dgv.Columns.Add(createTextColumn("Deductee Code", "DeducteeCode", 40, GetType(String)))
                dgv.Columns.Add(createComboBoxColumn("Section Code", "SectionCode", 200, GetType(String), True))

                ' When roundoffanxflag is False, amounts are checked with a pattern that accepts
                ' digits with at most two decimals (e.g. "1500.5" and "1500.50" pass); when it is
                ' True, the string "float" is passed in that argument position instead.
                If roundoffanxflag = False Then
                    dgv.Columns.Add(CreateNumColumn("Payment Amount", "PaymentAmount", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                Else
                    dgv.Columns.Add(CreateNumColumn("Payment Amount", "PaymentAmount", 14, GetType(String), , , "float", True))
                End If
                ' The cash-withdrawal column is added only for forms 26Q and 27Q from financial
                ' year 2019. It sits at index 7, so it shifts every later transaction column by
                ' one.
                If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2019 Then
                    If roundoffanxflag = False Then
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))

                    Else
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", 14, GetType(String), , , "float", True))

                    End If
                End If
                dgv.Columns.Add(CreateDateColumn("Date of Tax Deducted", "DateTaxDeducted", 10, , , , , True))
                dgv.Columns.Add(CreateDateColumn("Date of Amount Paid", "DateAmountPaid", 10, , , , , True))

                If roundoffanxflag = False Then
                    dgv.Columns.Add(CreateNumColumn("TDS Amount User", "TDSAmtUser", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("Surcharge Amount User", "SurchargeAmtUser", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    ' Only the header changes after 2017; the field stays ECAmtUser, so data
                    ' binding is the same for both years.
                    If gCurrentFinyear > 2017 Then
                        dgv.Columns.Add(CreateNumColumn("Health & EC Amount User", "ECAmtUser", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("EC Amount User", "ECAmtUser", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    End If
                    dgv.Columns.Add(CreateNumColumn("SHEC Amount User", "SHECAmtUser", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    ' Total Amount User is the only amount column here that passes False in the
                    ' last argument; the other amount columns pass True.
                    dgv.Columns.Add(CreateNumColumn("Total Amount User", "TotalAmtUser", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", False))
                    dgv.Columns.Add(CreateNumColumn("Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))

                    dgv.Columns.Add(createComboBoxColumn("Reason For Non Deduction", "ReasonforNonDeduction", 100, GetType(String), True))
                    dgv.Columns.Add(CreateNumColumn("Total Value of Purchase", "TotalValueofPurchase", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                Else
                    dgv.Columns.Add(CreateNumColumn("TDS Amount User", "TDSAmtUser", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("Surcharge Amount User", "SurchargeAmtUser", 14, GetType(String), , , "float", True))
                    ' Unlike the pattern branch above, this branch keeps the "EC Amount User"
                    ' header whatever the financial year.
                    dgv.Columns.Add(CreateNumColumn("EC Amount User", "ECAmtUser", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("SHEC Amount User", "SHECAmtUser", 14, GetType(String), , , "float", True))

                    dgv.Columns.Add(CreateNumColumn("Total Amount User", "TotalAmtUser", 14, GetType(String), , , "float", False))
                    dgv.Columns.Add(CreateNumColumn("Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", 14, GetType(String), , , "float", True))

                    dgv.Columns.Add(createComboBoxColumn("Reason For Non Deduction", "ReasonforNonDeduction", 100, GetType(String), True))
                    dgv.Columns.Add(CreateNumColumn("Total Value of Purchase", "TotalValueofPurchase", 14, GetType(String), , , "float", True))
                End If
                ' The -1 width argument and the False flag here are shared with the FormCode
                ' column below.
                dgv.Columns.Add(createTextColumn("Deductee ID", "DeducteeID", -1, GetType(String), , , , , False))
                ' FormCode has an empty field name, so the rename loop gives it an empty Name. It
                ' therefore cannot be reached by name, and it is hidden by its index after
                ' binding.
                dgv.Columns.Add(createTextColumn("FormCode", "", -1, GetType(String), , , , , False))


                dgv.Columns.Add(createTextColumn("Certificate No ", "CertificateNo", 15, GetType(String),))
                ' Added only from financial year 2026, after Certificate No and before the
                ' form-specific columns.
                If gCurrentFinyear >= 2026 Then
                    dgv.Columns.Add(createTextColumn("Is TotalAmount Deposited", "IsTotalAmountDeposited", 4, GetType(String),))
                End If
                ' Four extra columns for form 27Q; the remittance and country combos take the
                ' numeric codes that the 27Q block further down writes into the table.
                If gCurrentFormCode = "27Q" Then
                    dgv.Columns.Add(createComboBoxColumn("TDS IT DTAA Rate", "TDSDTAARate", 1, GetType(String), True))
                    dgv.Columns.Add(createComboBoxColumn("Nature of Remittance", "Natureofremittance", 250, GetType(String), True))
                    dgv.Columns.Add(createTextColumn("UniqueACK NO", "UNIACKNO", 15, GetType(String),))
                    dgv.Columns.Add(createComboBoxColumn("Country Made", "CountryMade", 250, GetType(String), True)) ''CountryMade
                End If
                ' The TCS applicability column is shown only for form 27EQ from financial year
                ' 2020.
                If (gCurrentFormCode = "27EQ") And (gCurrentFinyear >= 2020) Then
                    dgv.Columns.Add(createTextColumn("TCS Applicabilty", "IsTDSliable27EQ", 10, GetType(String),))
                End If
            Case "DEPOSIT"
                Me.Label4.Text = "Challan Data"
                dgv.Columns.Add(createTextColumn("Challan Month", "Month", 10, GetType(String)))
                dgv.Columns.Add(createComboBoxColumn("Section Code", "Section Code", 200, GetType(String), True))
                ' In the challan layout the field names match the spreadsheet-style headers,
                ' including spaces, so the HeadEntryTaxDepositRevised table must use those same
                ' column names.
                dgv.Columns.Add(CreateNumColumn("Income Tax", "TDS (Income Tax)", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("Surcharge", "Surcharge", 14, GetType(String), , , "float", True))
                If gCurrentFinyear > 2017 Then
                    dgv.Columns.Add(CreateNumColumn("Health & Education Cess", "Education Cess", 14, GetType(String), , , "float", True))
                Else
                    dgv.Columns.Add(CreateNumColumn("Education Cess", "Education Cess", 14, GetType(String), , , "float", True))
                End If
                dgv.Columns.Add(CreateNumColumn("Fees", "Fees", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("Interest", "Interest", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("Others", "Others", 14, GetType(String), , , "float", True))

                dgv.Columns.Add(CreateNumColumn("Total Tax Deposited", "Total Tax Deposited", 14, GetType(String), , , "float", True))

                ' BSR Code must be exactly seven digits (e.g. "0510032"); the 24G receipt uses the
                ' same rule and the DDO sequence code needs exactly five digits.
                dgv.Columns.Add((createTextColumn("BSR Code", "BSR Code", 7, GetType(String), , , "^[0-9]{7}$", True)))
                dgv.Columns.Add(CreateDateColumn("Date on which tax deposited", "Date on which tax deposited", 10, , , , , True))
                dgv.Columns.Add(createTextColumn("Transfer voucher / challan serial No", "Transfer voucher / challan serial No", 9, GetType(String), , , , True))
                dgv.Columns.Add(CreateCheckColumn("Whether TDS deposited by book entry?", "Whether TDS deposited by book entry?", 5, GetType(String), , , , True))
                dgv.Columns.Add(createTextColumn("24G Receipt No", "24G Receipt No", 7, GetType(String), , , "^[0-9]{7}$", True))
                dgv.Columns.Add(createTextColumn("DDO Seq Code", "DDO Seq Code", 5, GetType(String), , , "^[0-9]{5}$", True))

                ' Minor Head is the only combo column built with an Integer type.
                dgv.Columns.Add(createComboBoxColumn("Minor Head", "Minor Head", 3, GetType(Integer), True))

                dgv.Columns.Add(CreateNumColumn("Interest 1", "Interest 1", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("Others 1", "Others 1", 14, GetType(String), , , "float", True))

                ' Called right after the challan columns exist and before the grid is bound.
                ValidateBSRCode()

            Case "SALARY"
                Me.Label4.Text = "Salary Data"
                dgv.Columns.Add(createTextColumn("EMP CODE", "EMP CODE", 40, GetType(String)))
                ' PAN format: five letters, four digits and one letter, e.g. "ABCDE1234F".
                ' Case-insensitive ranges let "abcde1234f" pass too.
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))
                ' roundoffsalflag selects between the two-decimal pattern and "float", just as
                ' roundoffanxflag does for transactions. The two branches also differ in the ninth
                ' number column: field "390" here, and field "336New" with an empty header in the
                ' other branch.
                If roundoffsalflag = False Then
                    dgv.Columns.Add(CreateNumColumn("332A", "332A", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("332B", "332B", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("332C", "332C", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("332D", "332D", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("332A+332B+332C-332D", "332A+332B+332C-332D", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("333A", "333A", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("333B", "333B", 14, GetType(Date), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("334", "334", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("390", "390", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("335", "335", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("336", "336", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("337", "337", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("338", "338", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("339", "339", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("340", "340", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("341", "341", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("342", "342", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("343E", "343E", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("344", "344", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("345", "345", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("346", "346", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("353", "353", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("354", "354", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))
                    dgv.Columns.Add(CreateNumColumn("347", "347", 14, GetType(String), , , "^[0-9]+(\.[0-9][0-9]?)?", True))

                Else
                    dgv.Columns.Add(CreateNumColumn("332A", "332A", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("332B", "332B", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("332C", "332C", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("332D", "332D", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("332A+332B+332C-332D", "332A+332B+332C-332D", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("333A", "333A", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("333B", "333B", 14, GetType(Date), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("334", "334", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("", "336New", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("335", "335", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("336", "336", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("337", "337", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("338", "338", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("339", "339", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("340", "340", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("341", "341", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("342", "342", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("343E", "343E", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("344", "344", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("345", "345", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("346", "346", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("353", "353", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("354", "354", 14, GetType(String), , , "float", True))
                    dgv.Columns.Add(CreateNumColumn("347", "347", 14, GetType(String), , , "float", True))
                End If
                ' Column 333 is added after either branch and is given no pattern argument.
                dgv.Columns.Add(CreateNumColumn("333", "333", 14, GetType(String), , , , True))

            Case "ALLOWANCES"
                Me.Label4.Text = "ALLOWANCES"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String)))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))
                dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String),))
                ' In the allowance, deduction, landlord, lender and superannuation layouts, the
                ' field names equal the headers, so the bound tables must use those exact names.
                dgv.Columns.Add(CreateNumColumn("AMOUNT 332D", "AMOUNT 332D", 14, GetType(String), , , "float", True))

            Case "DEDUCTIONS VIA 80C,80CCC,80CCD"
                Me.Label4.Text = "DEDUCTIONS VIA 80C,80CCC,80CCD"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String)))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))
                dgv.Columns.Add(createTextColumn("SECTION", "SECTION", 40, GetType(String),))
                dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String),))
                dgv.Columns.Add(CreateNumColumn("GROSS AMOUNT", "GROSS AMOUNT", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("QUALIYFING AMOUNT", "QUALIYFING AMOUNT", 14, GetType(String), , , "float", True))
                ' After 2017 the deductible column moves from field "DEDUCTIBLE AMOUNT 337" to
                ' "DEDUCTIBLE AMOUNT 356", so the source table for each year must carry the
                ' matching name.
                If gCurrentFinyear > 2017 Then
                    dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 356", "DEDUCTIBLE AMOUNT 356", 14, GetType(String), , , "float", True))
                Else
                    dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 337", "DEDUCTIBLE AMOUNT 337", 14, GetType(String), , , "float", True))
                End If
            Case "DEDUCTIONS OTHER VIA"
                Me.Label4.Text = "DEDUCTIONS OTHER VIA"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String)))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))
                dgv.Columns.Add(createTextColumn("SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", 100, GetType(String),))
                dgv.Columns.Add(CreateNumColumn("GROSS AMOUNT", "GROSS AMOUNT", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("QUALIYFING AMOUNT", "QUALIYFING AMOUNT", 14, GetType(String), , , "float", True))
                ' After 2017 the field moves from "DEDUCTIBLE AMOUNT 338" to "DEDUCTIBLE AMOUNT
                ' 365".
                If gCurrentFinyear > 2017 Then
                    dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 365", "DEDUCTIBLE AMOUNT 365", 14, GetType(String), , , "float", True))
                Else
                    dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 338", "DEDUCTIBLE AMOUNT 338", 14, GetType(String), , , "float", True))
                End If
            Case "LANDLORD DETAILS"
                Me.Label4.Text = "Import Landlord Details"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String)))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))
                dgv.Columns.Add(createTextColumn("Landlord Name", "Landlord Name", 200, GetType(String),))
                dgv.Columns.Add(createTextColumn("Landlord PAN", "Landlord PAN", 10, GetType(String), , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))

            Case "LENDER DETAILS"
                Me.Label4.Text = "Import Lender Details"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String)))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))
                dgv.Columns.Add(createTextColumn("Lender Name", "Lender Name", 200, GetType(String),))
                dgv.Columns.Add(createTextColumn("Lender PAN", "Lender PAN", 10, GetType(String), , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))

            Case "SUPERANNUATION FUND"
                Me.Label4.Text = "Import Superannuation fund"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String)))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))
                dgv.Columns.Add(createTextColumn("Name of superannuation fund", "Name of superannuation fund", 200, GetType(String),))
                dgv.Columns.Add(CreateDateColumn("Date from superannuation fund", "Date from superannuation fund", 10, , , , , True))
                dgv.Columns.Add(CreateDateColumn("Date to superannuation fund", "Date to superannuation fund", 10, , , , , True))
                dgv.Columns.Add(CreateNumColumn("Amount of principal and interest", "Amount of principal and interest", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("Average rate of deduction of tax", "Average rate of deduction of tax", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("Amount of tax deducted on repayment of superannuation fund", "Amount of tax deducted on repayment of superannuation fund", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("Gross total superannuation fund", "Gross total superannuation fund", 14, GetType(String), , , "float", True))
            Case "PERQUISITES"
                Me.Label4.Text = "Import Perquisites"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String)))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), , , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$"))
                ' Nature of perquisites is a combo column bound to PerquisitesName; the value,
                ' recovered and chargeable columns that follow are all "float" number columns.
                dgv.Columns.Add(createComboBoxColumn("Nature of perquisites", "PerquisitesName", 800, GetType(String), True))
                dgv.Columns.Add(CreateNumColumn("Value of perquisites as per rules (Rs.)", "ValueofPerq", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("Amount, if any, recovered from the employee (Rs.)", "AmtRecovered", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("Amount of perquisite chargeable to tax (Rs.)(Col. D-Col. E)", "AmtChargeable", 14, GetType(String), , , "float", True))
                dgv.Columns.Add(CreateNumColumn("SNO", "SNO", 14, GetType(String), , , "float", True, False))
                dgv.Columns.Add(CreateNumColumn("SnOrder", "SnOrder", 14, GetType(String), , , "float", True, False))
        End Select
        ' Starting at 1 skips Sr.No.; every other column becomes addressable by its field name,
        ' which the later dgv.Columns("DeducteeID") lookup relies on.
        For ii = 1 To dgv.Columns.Count - 1
            dgv.Columns(ii).Name = dgv.Columns(ii).FieldName
        Next

        ' The transaction and salary rows are rewritten before binding, so the grid shows the
        ' converted values from the start.
        If sImpType = "TRANSACTION" Then
            Select Case gCurrentFormCode
                Case "26Q"
                    ' The Option1 column is added only when the table has rows.
                    ' DataColumnCollection.Add fails on a duplicate name, so this block cannot run
                    ' twice on the same loaded table.
                    If DSOrg.Tables("DeducteeTransactionsRevised").Rows.Count > 0 Then
                        ' Added by name only, so Option1 is a string column and the numbers
                        ' assigned below are stored as text, e.g. "6".
                        DSOrg.Tables("DeducteeTransactionsRevised").Columns.Add("Option1")
                        For iTran = 0 To DSOrg.Tables("DeducteeTransactionsRevised").Rows.Count - 1
                            ' Older split section codes are folded into one code, with the split
                            ' kept in Option1: 4IA becomes 94I with Option1 6, and 4IB becomes 94I
                            ' with Option1 7. For example, a row with "4ib" (matched
                            ' case-insensitively) ends as Sectioncode "94I", Option1 "7".
                            If DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "4IA" Or DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "4IB" Then
                                If DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "4IA" Then
                                    DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Option1") = 6
                                ElseIf DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "4IB" Then
                                    DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Option1") = 7
                                Else
                                    DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Option1") = ""
                                End If
                                DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode") = "94I"
                            End If
                            ' Rows that matched no split code get an empty Option1 instead of
                            ' DBNull.
                            If IsDBNull(DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Option1")) Then
                                DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Option1") = ""
                            End If
                            ' Three spellings (4LA, 94LA and 94L) are all stored as 94LA; no
                            ' Option1 value is set for them.
                            If DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "4LA" Or DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "94LA" Or DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "94L" Then
                                DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode") = "94LA"
                            End If
                            ' Same folding for the 94J family: 4JA gives Option1 3 and 4JB gives
                            ' Option1 4, and both become 94J. This runs after the Option1 null
                            ' check, so these rows keep their numbers.
                            If DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "4JA" Or DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "4JB" Then
                                If DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "4JA" Then
                                    DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Option1") = 3
                                ElseIf DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode").ToString() = "4JB" Then
                                    DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Option1") = 4
                                Else
                                    DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Option1") = ""
                                End If
                                DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("Sectioncode") = "94J"
                            End If
                        Next
                    End If
                Case "27Q"
                    ' For 27Q, text entries for remittance nature and country are replaced by
                    ' their Order1 code from the Pickcode table, using pick-code groups 24 and 29.
                    ' Values that are already numeric are left as they are.
                    If DSOrg.Tables("DeducteeTransactionsRevised").Rows.Count > 0 Then
                        For iTran = 0 To DSOrg.Tables("DeducteeTransactionsRevised").Rows.Count - 1
                            Dim strNatremit As String = String.Empty
                            Dim strCountMade As String = String.Empty
                            strNatremit = DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("NatureofRemittance").ToString()
                            strCountMade = DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("CountryMade").ToString()
                            If IsNumeric(strNatremit) = False Then
                                ' Single quotes are doubled before the text is placed in the SQL
                                ' literal, e.g. O'Neil becomes 'O''Neil'.
                                strNatremit = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Order1 from Pickcode where PickCode = 24 and [Text]='" & DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("NatureofRemittance").ToString().Replace("'", "''") & "' ")
                            End If
                            If IsNumeric(strCountMade) = False Then
                                strCountMade = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Order1 from Pickcode where PickCode = 29 and [Text]='" & DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("CountryMade").ToString().Replace("'", "''") & "' ")
                            End If
                            ' Both columns are written back even when nothing was looked up, so a
                            ' numeric value is stored again unchanged.
                            DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("NatureofRemittance") = strNatremit
                            DSOrg.Tables("DeducteeTransactionsRevised").Rows(iTran)("CountryMade") = strCountMade
                        Next
                    End If
                ' Other form codes need no transaction rewrite.
                Case Else
            End Select
        ElseIf sImpType = "SALARY" Then
            ' Blank salary figures become 0 so the numeric columns do not show empty or null
            ' cells.
            If DSOrg.Tables("SALARY").Rows.Count > 0 Then
                For ibule = 0 To DSOrg.Tables("SALARY").Rows.Count - 1
                    Dim mx As Integer = 0
                    ' Table ordinals 2 to 28 are zero-filled after 2017 (27 columns), and 2 to 27
                    ' otherwise; ordinals 0 and 1 are never touched. The loop uses positions, not
                    ' names, so the SALARY table's column order decides which fields get defaults.
                    If gCurrentFinyear > 2017 Then
                        mx = 28
                    Else
                        mx = 27
                    End If
                    For tra = 2 To mx
                        ' A cell that is DBNull or an empty string is set to 0; for example, a row
                        ' read with an empty cell at ordinal 5 ends with 0 there, and a cell
                        ' holding "1200" is left as it is.
                        If (IsDBNull(DSOrg.Tables("SALARY").Rows(ibule)(tra)) Or Convert.ToString(DSOrg.Tables("SALARY").Rows(ibule)(tra)) = "") Then
                            DSOrg.Tables("SALARY").Rows(ibule)(tra) = 0
                        End If
                    Next
                Next
            End If
        Else

        End If
        ' With auto-generation off, only the columns built above are shown; each one picks up data
        ' through its FieldName once DataSource and DataMember are set.
        dgv.AutoGenerateColumns = False
        dgv.DataSource = DSOrg
        ' Landlord, lender, superannuation and perquisite imports have no case here, so DataMember
        ' stays as it was.
        Select Case sImpType
            Case "DEDUCTEE"
                dgv.DataMember = "DeducteeMaster"
            Case "DEPOSIT"
                dgv.DataMember = "HeadEntryTaxDepositRevised"
            Case "Others"
                dgv.DataMember = "DeducteeMaster"
            Case "TRANSACTION"
                ' The three helper columns are added to the first table of DSOrg, and only if
                ' missing, so a table that already has them keeps its own definitions. The grid
                ' binds to DeducteeTransactionsRevised, so these columns reach the grid when that
                ' table is the first one.
                If Not CType(DSOrg.Tables(0), DataTable).Columns.Contains("DeducteeCode") Then
                    DSOrg.Tables(0).Columns.Add(createDataColumn("DeducteeCode", GetType(String), True))
                End If
                If Not CType(DSOrg.Tables(0), DataTable).Columns.Contains("DeducteeID") Then
                    DSOrg.Tables(0).Columns.Add(createDataColumn("DeducteeID", GetType(String), True))
                End If
                If Not CType(DSOrg.Tables(0), DataTable).Columns.Contains("FormCode") Then
                    DSOrg.Tables(0).Columns.Add(createDataColumn("FormCode", GetType(String), True))
                End If
                dgv.DataMember = "DeducteeTransactionsRevised"
                ' The DeducteeID lookup works by name because the rename loop copied FieldName
                ' into Name.
                dgv.Columns("DeducteeID").IsVisible = False
                ' Index 18 is FormCode when the cash-withdrawal column was not added. When it was
                ' added (26Q or 27Q from 2019), every later column moves up one, and index 18 is
                ' then Deductee ID.
                dgv.Columns(18).IsVisible = False
                ' Runs only after the grid is bound to the transactions table and its helper
                ' columns exist.
                fillDeducteeCode()

            Case "SALARY"
                ' The SALARY rows were zero-filled above, before this binding.
                dgv.DataMember = "SALARY"

            Case "ALLOWANCES"
                dgv.DataMember = "ALLOWANCES"
            Case "DEDUCTIONS VIA 80C,80CCC,80CCD"
                ' DataMember names match the sImpType text exactly, including the commas, so the
                ' DataSet tables must use the same names.
                dgv.DataMember = "DEDUCTIONS VIA 80C,80CCC,80CCD"
            Case "DEDUCTIONS OTHER VIA"
                dgv.DataMember = "DEDUCTIONS OTHER VIA"
        End Select
    End Sub


#End Region
End Class
