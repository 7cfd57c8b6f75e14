' Builds the import preview grid for the kind of data named in sImpType, then cleans the rows
' already loaded into DSOrg and binds the grid to the matching table. The first Select Case adds
' the columns for each import type, with extra columns depending on gCurrentFormCode,
' gCurrentFinyear and the round-off flags. The FD users layout is added separately afterwards.
' Each column's Name is then copied from its field name so later code can look columns up by
' field. A second Select Case rewrites section codes, remittance and country values, blank salary
' cells and BSR codes in DSOrg before the grid is bound, so the grid shows the normalised values.
' Option Compare Text makes every = comparison and string Select Case in this file ignore letter
' case.
Option Compare Text

Imports Telerik.WinControls
Imports DataAccessLayer
Imports TelerikData
Imports System.Transactions
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the grid in one pass. It clears old columns and errors, adds the columns for
    ''' sImpType, names them by field, normalises DSOrg rows, adds the FD users layout if chosen,
    ''' and then binds. DSOrg must already hold the loaded tables, because the normalisation reads
    ''' them by name and by index.
    ''' </summary>
    Private Sub loadOrganisationGrid2013()
        Try
            Dim strAddon As String = ""
            'Next we will add the the requested grid

            dgv.Columns.Clear()
            ' The data source is detached before the columns are rebuilt. The grid is bound to
            ' DSOrg again only after every column is in place, near the end of the method.
            dgv.DataSource = Nothing
            ' The error list is emptied together with the grid, so each rebuild starts with no
            ' error rows.
            dgvErrorList.Rows.Clear()

            ''Adding first column as a serial number column
            dgv.Columns.Add(createTextColumn("Sr.No.", "", 5, GetType(String), True, 70, "", False, True))


            ' Because of Option Compare Text, these case labels match regardless of letter case,
            ' so "others" selects the same branch as "Others".
            Select Case sImpType

                ' Deductee and Others imports share the name, address, state, pin code and PAN
                ' columns. The type-specific columns are added by the checks below, and both types
                ' bind to the DeducteeMaster table.
                Case "DEDUCTEE", "Others"
                    ' The pattern allows zero or more letters, digits and the characters . - , ' _
                    ' space / ( ) # & ; :. An empty value matches, and "Flat 12-B, (East)"
                    ' matches, while a value containing @ or * does not.
                    dgv.Columns.Add(createTextColumn("Name *", "Name", 75, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                    dgv.Columns.Add(createTextColumn("Flat No.", "FlatNo", 25, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                    dgv.Columns.Add(createTextColumn("Premises Name", "Premises", 25, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                    dgv.Columns.Add(createTextColumn("Road", "Road", 25, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                    dgv.Columns.Add(createTextColumn("Area", "Area", 25, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                    dgv.Columns.Add(createTextColumn("City", "City", 25, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                    ' State is a combo box column rather than free text. The state values in DSOrg
                    ' are uppercased further down, before the grid is bound.
                    dgv.Columns.Add(createComboBoxColumn("State Name *", "State", 250, GetType(String), False))
                    ' Exactly six digits: "400001" matches, while "40001" and "4000 01" do not.
                    ' The FD users layout below uses a stricter pin pattern that also rejects a
                    ' leading zero.
                    dgv.Columns.Add(createTextColumn("Pin Code", "PinCode", 6, GetType(String), False, , "^[0-9]{6}$", , True))
                    ' PAN is given an empty pattern here. The salary, allowance and related
                    ' layouts pass a five letters, four digits, one letter pattern instead.
                    dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, , "", , True))


                    ' Deductee-only fields sit between PAN and Email, so the column order differs
                    ' between the two import types even though the shared columns are the same.
                    If sImpType = "DEDUCTEE" Then     ''Deductee Import - Other fields 
                        dgv.Columns.Add(CreateDateColumn("Date of Birth *", "DateofBirth", 10, GetType(Date), False, , "", False, True))
                        dgv.Columns.Add(CreateDateColumn("Date of Joining *", "DateofJoining", 10, GetType(Date), False, , "", False, True))
                        dgv.Columns.Add(createComboBoxColumn("Gender *", "Gender", 200, GetType(String), False))
                        dgv.Columns.Add(createTextColumn("Father Name", "FatherName", 75, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                    End If

                    dgv.Columns.Add(createTextColumn("Email Address", "EmailID", 75, GetType(String), False, , "^([\.a-zA-Z0-9_\-])+@([a-zA-Z0-9_\-])+(([a-zA-Z0-9_\-])*\.([a-zA-Z0-9_\-])+)+$", , True))


                    ' Label4 gets the same caption for Deductee and Others imports; only the
                    ' trailing columns differ.
                    If sImpType = "DEDUCTEE" Then    ''Deductee Import - Other fields 
                        Label4.Text = "Deductee Master Data"
                        dgv.Columns.Add(createTextColumn("Designation *", "Designation", 20, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                    ElseIf sImpType = "Others" Then   ''Other Import - Other fields 
                        Label4.Text = "Deductee Master Data"
                        ' Others imports add recipient type, TIN, contact number and a free-text
                        ' address instead of designation.
                        dgv.Columns.Add(createComboBoxColumn("Recepient Type", "RecptType", 200, GetType(String), False))
                        dgv.Columns.Add(createTextColumn("TIN", "TIN", 25, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                        dgv.Columns.Add(createTextColumn("ContactNo", "ContactNo", 15, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                        dgv.Columns.Add(createTextColumn("Address", "Address", 150, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                        ' The residential status and permanent establishment columns appear only
                        ' from financial year 2017 on. An earlier year gets an Others grid without
                        ' them.
                        If gCurrentFinyear >= 2017 Then
                            dgv.Columns.Add(createComboBoxColumn("Residential status", "IsDeducteeResident", 200, GetType(String), False))
                            dgv.Columns.Add(createComboBoxColumn("Permanent establishment", "PermanentEstablishment", 5, GetType(String), False))
                        End If
                    End If

                    ' Tables(0) is treated as the deductee table here. Each State value is
                    ' uppercased, and "LAKSHWADEEP" in any case is replaced by "LAKHSWADEEP", so
                    ' the loaded values share one spelling and case before the grid shows them.
                    For irowindex = 0 To DSOrg.Tables(0).Rows.Count - 1
                        If UCase(DSOrg.Tables(0).Rows(irowindex)("State").ToString) = UCase("LAKSHWADEEP") Then DSOrg.Tables(0).Rows(irowindex)("State") = UCase("LAKHSWADEEP") Else DSOrg.Tables(0).Rows(irowindex)("State") = UCase(DSOrg.Tables(0).Rows(irowindex)("State").ToString)
                    Next

                ' Transaction columns vary with form code and year. 26Q and 27Q gain the 194NF and
                ' cash withdrawal columns, and 27Q gains the remittance and country columns. From
                ' 2026, 27EQ and 27Q also gain the regime columns.
                Case "TRANSACTION"
                    Label4.Text = "Import Transaction Data"
                    dgv.Columns.Add(createTextColumn("Challan Serial No", "ChallanSerial", 40, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("Deductee Name ", "Deductee Name", 75, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, , "", , True))
                    dgv.Columns.Add(createTextColumn("Deductee Code", "DeducteeCode", 40, GetType(String), False, , "", False, True))
                    ' Section code is a combo box column. The stored section code values are
                    ' reshaped further down, for example by cutting the text at a colon for 2026
                    ' and later, before binding.
                    dgv.Columns.Add(createComboBoxColumn("Section Code", "SectionCode", 200, GetType(String), True))
                    ' Under Option Compare Text the form code checks ignore case, so "26q" counts
                    ' too. The 194NF column is added only for 26Q or 27Q with financial year 2019
                    ' or later.
                    If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2019 Then
                        dgv.Columns.Add(CreateNumColumn("194NF to payment exceed 1 crore", "IsNotFiledThreePreceeding", 10, GetType(String), False, , "", , True))
                    End If
                    ' When roundoffanxflag is False, amounts get a pattern of digits with up to
                    ' two decimals, such as "1500" or "1500.75". When it is True, the string
                    ' "float" is passed in that argument instead of a regular expression. The
                    ' other transaction amount columns below follow the same switch.
                    If Not roundoffanxflag Then
                        dgv.Columns.Add(CreateNumColumn("Payment Amount", "PaymentAmount", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("Payment Amount", "PaymentAmount", 14, GetType(String), False, , "float", True, True))
                    End If
                    ' The 1 crore cash withdrawal column uses the same year and form test as the
                    ' 194NF column, so for 26Q or 27Q from 2019 both columns appear together.
                    If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2019 Then
                        If Not roundoffanxflag Then
                            dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        Else
                            dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", 14, GetType(String), False, , "float", True, True))
                        End If
                    End If
                    ' The 20 lakh column needs financial year 2020 or later, one year more than
                    ' the 1 crore column. A 2019 return therefore gets only the 1 crore column.
                    If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2020 Then
                        If Not roundoffanxflag Then
                            dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 20 lakhs", "AmtPaidExeedTwentyLakh", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        Else
                            dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 20 lakhs", "AmtPaidExeedTwentyLakh", 14, GetType(String), False, , "float", True, True))
                        End If
                    End If
                    dgv.Columns.Add(CreateDateColumn("Date of Tax Deducted", "DateTaxDeducted", 10, GetType(Date), False, , "", True, True))
                    dgv.Columns.Add(CreateDateColumn("Date of Amount Paid", "DateAmountPaid", 10, GetType(Date), False, , "", True, True))
                    ' Both branches add the same columns in the same order; only the pattern
                    ' argument differs. A column added to one branch has to be added to the other
                    ' to keep the two layouts aligned.
                    If Not roundoffanxflag Then
                        dgv.Columns.Add(CreateNumColumn("TDS Amount User", "TDSAmtUser", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("Surcharge Amount User", "SurchargeAmtUser", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        ' Only the header text changes with the year; the field name stays
                        ' ECAmtUser, so binding is the same. Year 2017 itself falls in the Else
                        ' branch here, while the residential status test above uses 2017 or later.
                        If gCurrentFinyear > 2017 Then
                            dgv.Columns.Add(CreateNumColumn("Health & EC Amount User", "ECAmtUser", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        Else
                            dgv.Columns.Add(CreateNumColumn("EC Amount User", "ECAmtUser", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        End If

                        dgv.Columns.Add(CreateNumColumn("SHEC Amount User", "SHECAmtUser", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        ' Total Amount User is the only transaction amount column that passes
                        ' False in the second-to-last argument. The other amount columns pass
                        ' True.
                        dgv.Columns.Add(CreateNumColumn("Total Amount User", "TotalAmtUser", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", False, True))
                        dgv.Columns.Add(CreateNumColumn("Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(createComboBoxColumn("Reason For Non Deduction", "ReasonforNonDeduction", 100, GetType(String), True))
                        dgv.Columns.Add(CreateNumColumn("Total Value of Purchase", "TotalValueofPurchase", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("TDS Amount User", "TDSAmtUser", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("Surcharge Amount User", "SurchargeAmtUser", 14, GetType(String), False, , "float", True, True))
                        If gCurrentFinyear > 2017 Then
                            dgv.Columns.Add(CreateNumColumn("Health & EC Amount User", "ECAmtUser", 14, GetType(String), False, , "float", True, True))
                        Else
                            dgv.Columns.Add(CreateNumColumn("EC Amount User", "ECAmtUser", 14, GetType(String), False, , "float", True, True))
                        End If

                        dgv.Columns.Add(CreateNumColumn("SHEC Amount User", "SHECAmtUser", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("Total Amount User", "TotalAmtUser", 14, GetType(String), False, , "float", False, True))
                        dgv.Columns.Add(CreateNumColumn("Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(createComboBoxColumn("Reason For Non Deduction", "ReasonforNonDeduction", 100, GetType(String), True))
                        dgv.Columns.Add(CreateNumColumn("Total Value of Purchase", "TotalValueofPurchase", 14, GetType(String), False, , "float", True, True))
                    End If
                    ' DeducteeID is given length -1 and is hidden after binding. It is found there
                    ' by name, and the naming loop below sets that name from its field name.
                    dgv.Columns.Add(createTextColumn("Deductee ID", "DeducteeID", -1, GetType(String), False, , "", False, False))
                    ' FormCode has an empty field name, so the naming loop also leaves its Name
                    ' empty. The FormCode table column is added separately, just before binding.
                    dgv.Columns.Add(createTextColumn("FormCode", "", -1, GetType(String), False, , "", False, False))
                    dgv.Columns.Add(createTextColumn("Certificate No ", "CertificateNo", 15, GetType(String), False, , "", False, True))
                    ' Columns gated on 2026 or later are added at the end of the transaction
                    ' layout, after the certificate number.
                    If gCurrentFinyear >= 2026 Then
                        dgv.Columns.Add(createTextColumn("Is TotalAmount Deposited", "IsTotalAmountDeposited", 4, GetType(String), False, , "", False, True))
                    End If
                    ' Only 27Q returns get the DTAA rate, nature of remittance, acknowledgement
                    ' number and country columns. For 27Q the loaded remittance and country text
                    ' is converted into Pickcode values further down.
                    If gCurrentFormCode = "27Q" Then
                        dgv.Columns.Add(createComboBoxColumn("TDS IT DTAA Rate", "TDSDTAARate", 1, GetType(String), True))
                        dgv.Columns.Add(createComboBoxColumn("Nature of Remittance", "Natureofremittance", 250, GetType(String), True))
                        dgv.Columns.Add(createTextColumn("UniqueACK NO", "UNIACKNO", 15, GetType(String), False, , "", False, True))
                        dgv.Columns.Add(createComboBoxColumn("Country Made", "CountryMade", 250, GetType(String), True))
                    End If
                    ' TCS applicability is added only for 27EQ from financial year 2020.
                    If gCurrentFormCode = "27EQ" And gCurrentFinyear >= 2020 Then
                        dgv.Columns.Add(createTextColumn("TCS Applicabilty", "IsTDSliable27EQ", 10, GetType(String), False, , "", False, True))
                    End If
                    ' These two checks use the same condition, and IsNewRegime is always added
                    ' before IsGrossedUp. Both columns therefore appear together, in that order,
                    ' for 27EQ or 27Q from 2026.
                    If (gCurrentFormCode = "27EQ" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2026 Then
                        dgv.Columns.Add(createTextColumn("IsNewRegime", "IsNewRegime", 10, GetType(String), False, , "", False, True))
                    End If
                    If (gCurrentFormCode = "27EQ" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2026 Then
                        dgv.Columns.Add(createTextColumn("IsGrossedUp", "IsGrossedUp", 10, GetType(String), False, , "", False, True))
                    End If
                ' Each deposit field name is used for binding to HeadEntryTaxDeposit2013. Names
                ' with spaces and symbols, such as "TDS (Income Tax)", are kept exactly as
                ' written.
                Case "DEPOSIT"
                    Label4.Text = "Import Challan Data"

                    dgv.Columns.Add(createTextColumn("Challan Month", "Month", 10, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createComboBoxColumn("Section Code", "Section Code", 200, GetType(String), True))
                    ' Deposit amounts always pass "float", whatever the round-off flags used by
                    ' the transaction and salary layouts.
                    dgv.Columns.Add(CreateNumColumn("Income Tax", "TDS (Income Tax)", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Surcharge", "Surcharge", 14, GetType(String), False, , "float", True, True))
                    ' As with the transaction cess column, only the header changes with the year.
                    ' The field name "Education Cess" is the same in both branches.
                    If gCurrentFinyear > 2017 Then
                        dgv.Columns.Add(CreateNumColumn("Health & Education Cess", "Education Cess", 14, GetType(String), False, , "float", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("Education Cess", "Education Cess", 14, GetType(String), False, , "float", True, True))
                    End If

                    dgv.Columns.Add(CreateNumColumn("Fees", "Fees", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Interest", "Interest", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Others", "Others", 14, GetType(String), False, , "float", True, True))

                    dgv.Columns.Add(CreateNumColumn("Total Tax Deposited", "Total Tax Deposited", 14, GetType(String), False, , "float", True, True))
                    ' Exactly seven digits, such as "1234567". BSR codes loaded with fewer digits
                    ' are padded with leading zeros further down, so "1234" becomes "0001234" and
                    ' then matches.
                    dgv.Columns.Add(createTextColumn("BSR Code", "BSR Code", 7, GetType(String), False, , "^[0-9]{7}$", True, True))
                    dgv.Columns.Add(CreateDateColumn("Date on which tax deposited", "Date on which tax deposited", 10, GetType(Date), False, , "", True, True))
                    dgv.Columns.Add(createTextColumn("Transfer voucher / challan serial No", "Transfer voucher / challan serial No", 9, GetType(String), False, , "", True, True))
                    ' The book entry flag is the only check box column in the deposit layout.
                    dgv.Columns.Add(CreateCheckColumn("Whether TDS deposited by book entry?", "Whether TDS deposited by book entry?", 5, GetType(String), False, , "", True, True))
                    ' The 24G receipt number takes exactly seven digits and the DDO sequence code
                    ' exactly five, with no other characters allowed.
                    dgv.Columns.Add(createTextColumn("24G Receipt No", "24G Receipt No", 7, GetType(String), False, , "^[0-9]{7}$", True, True))
                    dgv.Columns.Add(createTextColumn("DDO Seq Code", "DDO Seq Code", 5, GetType(String), False, , "^[0-9]{5}$", True, True))
                    ' Minor Head is the only column in this method declared with GetType(Integer).
                    dgv.Columns.Add(createComboBoxColumn("Minor Head", "Minor Head", 3, GetType(Integer), True))
                    dgv.Columns.Add(CreateNumColumn("Interest 1", "Interest 1", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Others 1", "Others 1", 14, GetType(String), False, , "float", True, True))
                    ' ValidateBSRCode runs here, while columns are still being built. This is
                    ' before the BSR codes in DSOrg are cleaned and padded in the second Select
                    ' Case below.
                    ValidateBSRCode()
                ' Salary columns follow a fixed numbered sequence. Their headers spell out how the
                ' totals relate (for example 335 = 335A + 335B + 335C - 335D), but this method
                ' only creates the columns and computes none of these sums.
                Case "SALARY"
                    Label4.Text = "Import Salary Data"
                    dgv.Columns.Add(createTextColumn("EMP CODE", "EMP CODE", 40, GetType(String), False, , "", False, True))
                    ' Five letters, four digits, one letter: "ABCDE1234F" matches, while
                    ' "ABCD1234F" and "ABCDE12345" do not.
                    dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", , True))
                    ' roundoffsalflag plays the same role for salary that roundoffanxflag plays
                    ' for transactions. When False the columns get the two-decimal pattern; when
                    ' True they get "float".
                    If Not roundoffsalflag Then
                        dgv.Columns.Add(CreateNumColumn("335A", "335A", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("335B", "335B", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("335C", "335C", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("335D", "335D", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("335=(335A+335B+335C-335D)", "335=(335A+335B+335C-335D)", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("336", "336", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("337=(335+336)", "337=(335+336)", 14, GetType(Date), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        ' From financial year 2018 on, an extra 337A column sits between 337 and
                        ' 338, which shifts every later salary column one place to the right. The
                        ' blank-to-zero loop below widens its index range by one for the same
                        ' years.
                        If gCurrentFinyear > 2017 Then
                            dgv.Columns.Add(CreateNumColumn("337A", "337A", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        End If
                        dgv.Columns.Add(CreateNumColumn("338", "338", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("339", "339", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        ' The 340 header and field name include 337A in the formula only when that
                        ' column exists.
                        If gCurrentFinyear > 2017 Then
                            dgv.Columns.Add(CreateNumColumn("340=(337-(338+339+337A))", "340=(337-(338+339+337A))", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        Else
                            dgv.Columns.Add(CreateNumColumn("340=(337-(338+339+))", "340=(337-(338+339))", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        End If

                        dgv.Columns.Add(CreateNumColumn("341", "341", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("342=(340+341)", "342=(340+341)", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("343", "343", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("344", "344", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("345=(343+344)", "345=(343+344)", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("346=(342-345)", "346=(342-345)", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("347A", "347A", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("347B", "347B", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("347=(347A-347B)", "347=(347A-347B)", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("348", "348", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("349", "349", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("350", "350", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("351=(347+348+349-350)", "351=(347+348+349-350)", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("352", "352", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("353", "353", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("354=(352+353)", "354=(352+353)", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                        dgv.Columns.Add(CreateNumColumn("355=(351-354)", "355=(351-354)", 14, GetType(String), False, , "^[0-9]+(\.[0-9][0-9]?)?", True, True))

                    Else
                        dgv.Columns.Add(CreateNumColumn("335A", "335A", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("335B", "335B", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("335C", "335C", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("335D", "335D", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("335=(335A+335B+335C-335D)", "335=(335A+335B+335C-335D)", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("336", "336", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("337=(335+336)", "337=(335+336)", 14, GetType(String), False, , "float", True, True))
                        If gCurrentFinyear > 2017 Then
                            dgv.Columns.Add(CreateNumColumn("337A", "337A", 14, GetType(String), False, , "float", True, True))
                        End If
                        dgv.Columns.Add(CreateNumColumn("338", "338", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("339", "339", 14, GetType(String), False, , "float", True, True))
                        If gCurrentFinyear > 2017 Then
                            dgv.Columns.Add(CreateNumColumn("340=(337-(338+339+337A))", "340=(337-(338+339+337A))", 14, GetType(String), False, , "float", True, True))
                        Else
                            dgv.Columns.Add(CreateNumColumn("340=(337-(338+339))", "340=(337-(338+339))", 14, GetType(String), False, , "float", True, True))
                        End If

                        dgv.Columns.Add(CreateNumColumn("341", "341", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("342=(340+341)", "342=(340+341)", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("343", "343", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("344", "344", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("345=(343+344)", "345=(343+344)", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("346=(342-345)", "346=(342-345)", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("347A", "347A", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("347B", "347B", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("347=(347A-347B)", "347=(347A-347B)", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("348", "348", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("349", "349", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("350", "350", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("351=(347+348+349-350)", "351=(347+348+349-350)", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("352", "352", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("353", "353", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("354=(352+353)", "354=(352+353)", 14, GetType(String), False, , "float", True, True))
                        dgv.Columns.Add(CreateNumColumn("355=(351-354)", "355=(351-354)", 14, GetType(String), False, , "float", True, True))
                    End If
                    ' Column 356 closes the salary layout in both branches. It is a text column
                    ' with an empty pattern.
                    dgv.Columns.Add(createTextColumn("356", "356", 14, GetType(String), False, , "", True, True))
                ' The allowance, landlord, lender, superannuation and both deduction layouts all
                ' start with an employee serial number and an employee PAN checked with the same
                ' PAN pattern.
                Case "ALLOWANCES"
                    Label4.Text = "Import Allowance Data"
                    dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", , True))
                    dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(CreateNumColumn("AMOUNT 332D", "AMOUNT 332D", 14, GetType(String), False, , "float", True, True))

                Case "LANDLORD DETAILS"
                    Label4.Text = "Import Landlord Details"
                    dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", , True))
                    dgv.Columns.Add(createTextColumn("Landlord Name", "Landlord Name", 200, GetType(String), False, , "", False, True))
                    ' The landlord PAN gets the same five letter, four digit, one letter pattern
                    ' as the employee PAN, and so does the lender PAN below.
                    dgv.Columns.Add(createTextColumn("Landlord PAN", "Landlord PAN", 10, GetType(String), False, , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", , True))
                Case "LENDER DETAILS"
                    Label4.Text = "Import Lender Details"
                    dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", , True))
                    dgv.Columns.Add(createTextColumn("Lender Name", "Lender Name", 200, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("Lender PAN", "Lender PAN", 10, GetType(String), False, , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", , True))
                ' Superannuation rows carry a from and to date and four amount columns, all of
                ' which pass "float".
                Case "SUPERANNUATION FUND"
                    Label4.Text = "Import Superannuation fund"
                    dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", , True))
                    dgv.Columns.Add(createTextColumn("Name of superannuation fund", "Name of superannuation fund", 200, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(CreateDateColumn("Date from superannuation fund", "Date from superannuation fund", 10, GetType(Date), False, , "", True, True))
                    dgv.Columns.Add(CreateDateColumn("Date to superannuation fund", "Date to superannuation fund", 10, GetType(Date), False, , "", True, True))
                    dgv.Columns.Add(CreateNumColumn("Amount of principal and interest", "Amount of principal and interest", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Average rate of deduction of tax", "Average rate of deduction of tax", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Amount of tax deducted on repayment of superannuation fund", "Amount of tax deducted on repayment of superannuation fund", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Gross total superannuation fund", "Gross total superannuation fund", 14, GetType(String), False, , "float", True, True))
                ' Both spellings of the deductions label select this layout, and with Option
                ' Compare Text the match also ignores case.
                Case "DEDUCTIONS VIA 80C,80CCC,80CCD", "DEDUCTIONSVIA80C80CCC80CCD"
                    Label4.Text = "Import Deductions VIA 80C,80CCC,80CCD"
                    dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", , True))
                    dgv.Columns.Add(createTextColumn("SECTION", "SECTION", 40, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(CreateNumColumn("GROSS AMOUNT", "GROSS AMOUNT", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("QUALIYFING AMOUNT", "QUALIYFING AMOUNT", 14, GetType(String), False, , "float", True, True))
                    ' The deductible amount's header and field name follow the year: "DEDUCTIBLE
                    ' AMOUNT 356" after 2017 and "DEDUCTIBLE AMOUNT 337" otherwise. Imported data
                    ' therefore has to carry the name for its year.
                    If gCurrentFinyear > 2017 Then
                        dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 356", "DEDUCTIBLE AMOUNT 356", 14, GetType(String), False, , "float", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 337", "DEDUCTIBLE AMOUNT 337", 14, GetType(String), False, , "float", True, True))
                    End If
                Case "DEDUCTIONS OTHER VIA"
                    Label4.Text = "Import Deductions Other VIA"
                    dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", , True))
                    dgv.Columns.Add(createTextColumn("SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", 100, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(CreateNumColumn("GROSS AMOUNT", "GROSS AMOUNT", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("QUALIYFING AMOUNT", "QUALIYFING AMOUNT", 14, GetType(String), False, , "float", True, True))
                    ' The same year switch picks 365 or 338 for the other deductions layout.
                    If gCurrentFinyear > 2017 Then
                        dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 365", "DEDUCTIBLE AMOUNT 365", 14, GetType(String), False, , "float", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 338", "DEDUCTIBLE AMOUNT 338", 14, GetType(String), False, , "float", True, True))
                    End If
                Case "PERQUISITES"
                    Label4.Text = "Import Perquisites"
                    dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, , "", False, True))
                    dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, , "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", , True))
                    ' Nature of perquisites is a combo box column with width argument 800, the
                    ' largest in this method.
                    dgv.Columns.Add(createComboBoxColumn("Nature of perquisites", "PerquisitesName", 800, GetType(String), True))
                    dgv.Columns.Add(CreateNumColumn("Value of perquisites as per rules (Rs.)", "ValueofPerq", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Amount, if any, recovered from the employee (Rs.)", "AmtRecovered", 14, GetType(String), False, , "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("Amount of perquisite chargeable to tax (Rs.)(Col. D-Col. E)", "AmtChargeable", 14, GetType(String), False, , "float", True, True))
                    ' SNO and SnOrder pass False as the last argument and are hidden by name after
                    ' binding. Their table columns are added in the second Select Case when
                    ' missing.
                    dgv.Columns.Add(CreateNumColumn("SNO", "SNO", 14, GetType(String), False, , "float", True, False))
                    dgv.Columns.Add(CreateNumColumn("SnOrder", "SnOrder", 14, GetType(String), False, , "float", True, False))
            End Select


            ''Adding names for all columns to validate input headings with user mapped headings

            For icolumnindex As Integer = 1 To dgv.Columns.Count - 1
                ' Starting at index 1 skips the unbound serial number column. After this loop,
                ' columns can be found by field name, as dgv.Columns("DeducteeID") and
                ' dgv.Columns("SNO") do below. Any column that needs a name has to be added before
                ' this loop; the FD users columns come later and are not named here.
                dgv.Columns(icolumnindex).Name = dgv.Columns(icolumnindex).FieldName
            Next

            ' This second pass changes the rows already held in DSOrg before the grid is bound, so
            ' the grid shows the normalised values.
            Select Case sImpType
                Case "TRANSACTION"
                    ' Section codes are reshaped by form code. From 2026 all forms use the same
                    ' colon cut. Before 2026, only 26Q remaps codes, and 27Q additionally converts
                    ' remittance and country text to Pickcode values.
                    Select Case gCurrentFormCode
                        Case "26Q"
                            ' Nothing is changed when the transaction table has no rows.
                            If DSOrg.Tables("DeducteeTransactions2013").Rows.Count > 0 Then
                                Try
                                    ' Columns.Add throws when Option1 already exists, for example
                                    ' when this method runs a second time on the same DSOrg. The
                                    ' empty Catch lets the existing column be reused.
                                    DSOrg.Tables("DeducteeTransactions2013").Columns.Add("Option1")
                                Catch ex As Exception

                                End Try

                                For iRowIndex = 0 To DSOrg.Tables("DeducteeTransactions2013").Rows.Count - 1
                                    ' From 2026 on, the section code keeps only the text before
                                    ' the first colon, trimmed. "ABC : some text" becomes "ABC",
                                    ' and a value with no colon is only trimmed. Option1 is not
                                    ' set in this branch.
                                    If gCurrentFinyear >= 2026 Then
                                        Dim sectoincode As String = DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString()
                                        If sectoincode.Contains(":") Then
                                            Dim section_option = sectoincode.Substring(0, sectoincode.IndexOf(":")).Trim()
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode") = section_option
                                        Else
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode") = sectoincode.Trim()
                                        End If
                                    Else
                                        ' Before 2026, 4JA and 4JB are folded into 94J with
                                        ' Option1 set to 3 and 4. Likewise 4IA and 4IB are folded
                                        ' into 94I with Option1 6 and 7. For example, a row
                                        ' holding "4JB" ends with Sectioncode "94J" and Option1 4,
                                        ' and "4jb" gives the same result because of Option
                                        ' Compare Text.
                                        If DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "4JA" Or DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "4JB" Then

                                            If DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "4JA" Then
                                                DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Option1") = 3
                                            ElseIf DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "4JB" Then
                                                DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Option1") = 4
                                            Else
                                                DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Option1") = ""
                                            End If
                                            ' The section code is overwritten only after Option1
                                            ' has been set from it, because the original code is
                                            ' gone once it becomes 94J. The 94I block below
                                            ' follows the same order.
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode") = "94J"
                                        End If
                                        If DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "4IA" Or DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "4IB" Then

                                            If DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "4IA" Then
                                                DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Option1") = 6
                                            ElseIf DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "4IB" Then
                                                DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Option1") = 7
                                            Else
                                                DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Option1") = ""
                                            End If
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode") = "94I"
                                        End If
                                        ' Rows that matched none of the four codes still hold
                                        ' DBNull in Option1. That value is replaced with an empty
                                        ' string so every row holds a string there.
                                        If IsDBNull(DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Option1")) Then DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Option1") = ""
                                        ' 4LA, 94L and 94LA all end up as 94LA. This runs after
                                        ' the 94J and 94I remapping, which never produces any of
                                        ' these three codes.
                                        If DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "4LA" Or DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "94LA" Or DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString = "94L" Then
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode") = "94LA"
                                        End If
                                    End If

                                Next
                            End If

                        ' For 27Q the same 2026 colon cut applies. Before 2026 the value is
                        ' written back in its string form, which turns DBNull into an empty
                        ' string.
                        Case "27Q"
                            If DSOrg.Tables("DeducteeTransactions2013").Rows.Count > 0 Then
                                For iRowIndex = 0 To DSOrg.Tables("DeducteeTransactions2013").Rows.Count - 1
                                    If gCurrentFinyear >= 2026 Then
                                        Dim sectoincode As String = DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString()
                                        If sectoincode.Contains(":") Then
                                            Dim section_option = sectoincode.Substring(0, sectoincode.IndexOf(":")).Trim()
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode") = section_option
                                        Else
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode") = sectoincode.Trim()
                                        End If
                                    Else
                                        DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode") = DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString()
                                    End If
                                    ' Nature of remittance and country are replaced by the Order1
                                    ' value of the matching Pickcode row, fetched with
                                    ' GetScalarValue. The remittance lookup uses PickCode 24 and
                                    ' the country lookup uses PickCode 29.
                                    Dim strNatureofRemittance As String = String.Empty
                                    Dim strCountryMade As String = String.Empty
                                    strNatureofRemittance = DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("NatureofRemittance").ToString()
                                    strCountryMade = DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("CountryMade").ToString()

                                    ' Text that is not numeric and contains "[" is matched as a
                                    ' prefix. Before 2026, only the part before the first "[" is
                                    ' used, so "Fees [A]" searches [Text] LIKE 'Fees %'. From
                                    ' 2026, every "[" becomes the LIKE wildcard % and the value
                                    ' may also match Order1, limited to SysCode 2026.
                                    If Not IsNumeric(strNatureofRemittance) And DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("NatureofRemittance").ToString().Contains("[") Then
                                        If gCurrentFinyear >= 2026 Then
                                            ' Replacing "[" matters because a "[" opens a
                                            ' character set in a SQL Server LIKE pattern. Single
                                            ' quotes are doubled so the value stays inside the
                                            ' string literal.
                                            strNatureofRemittance = ClsDLDataManager.GetScalarValue("Select Order1 from Pickcode where PickCode = 24 and ([Text] LIKE '" + DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("NatureofRemittance").ToString().Replace("[", "%").Replace("'", "''") + "%' OR Order1 LIKE '" + DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("NatureofRemittance").ToString().Replace("[", "%").Replace("'", "''") + "%') AND SysCode=2026")
                                        Else
                                            strNatureofRemittance = ClsDLDataManager.GetScalarValue("Select Order1 from Pickcode where PickCode = 24 and [Text] LIKE '" + DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("NatureofRemittance").ToString().Substring(0, DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("NatureofRemittance").ToString().IndexOf("[")).Replace("'", "''") + "%' ")
                                        End If
                                    Else
                                        ' Numeric values and text without "[" go through the same
                                        ' kind of lookup. Before 2026 the whole value is the
                                        ' [Text] prefix, so a numeric code is compared with [Text]
                                        ' only; from 2026 it can also match Order1.
                                        If gCurrentFinyear >= 2026 Then
                                            strNatureofRemittance = ClsDLDataManager.GetScalarValue("Select Order1 from Pickcode where PickCode = 24 and ([Text] LIKE '" + DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("NatureofRemittance").ToString().Replace("[", "%").Replace("'", "''") + "%' OR Order1 LIKE '" + DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("NatureofRemittance").ToString().Replace("[", "%").Replace("'", "''") + "%') AND SysCode=2026")
                                        Else
                                            strNatureofRemittance = ClsDLDataManager.GetScalarValue("Select Order1 from Pickcode where PickCode = 24 and [Text] LIKE '" + DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("NatureofRemittance").ToString().Replace("[", "%").Replace("'", "''") + "%' ")
                                        End If

                                    End If

                                    ' Country is looked up only when it is not already numeric; a
                                    ' numeric country value is kept as loaded. Both year branches
                                    ' run the same prefix query.
                                    If Not IsNumeric(strCountryMade) Then
                                        If gCurrentFinyear >= 2026 Then
                                            strCountryMade = ClsDLDataManager.GetScalarValue("Select Order1 from Pickcode where PickCode = 29 and [Text] LIKE '" + DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("CountryMade").ToString().Replace("'", "''") + "%' ")
                                        Else
                                            strCountryMade = ClsDLDataManager.GetScalarValue("Select Order1 from Pickcode where PickCode = 29 and [Text] LIKE '" + DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("CountryMade").ToString().Replace("'", "''") + "%' ")
                                        End If
                                    End If
                                    ' Both lookup results are written back to the row, replacing
                                    ' the loaded text.
                                    DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("NatureofRemittance") = strNatureofRemittance
                                    DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("CountryMade") = strCountryMade
                                Next
                            End If
                        ' Other form codes only get the 2026 colon cut. For earlier years their
                        ' section codes are left as loaded.
                        Case Else
                            If DSOrg.Tables("DeducteeTransactions2013").Rows.Count > 0 Then
                                For iRowIndex = 0 To DSOrg.Tables("DeducteeTransactions2013").Rows.Count - 1
                                    If gCurrentFinyear >= 2026 Then
                                        Dim sectoincode As String = DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode").ToString()
                                        If sectoincode.Contains(":") Then
                                            Dim section_option = sectoincode.Substring(0, sectoincode.IndexOf(":")).Trim()
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode") = section_option
                                        Else
                                            DSOrg.Tables("DeducteeTransactions2013").Rows(iRowIndex)("Sectioncode") = sectoincode.Trim()
                                        End If
                                    End If
                                Next
                            End If
                    End Select


                ' Blank salary amounts become 0 by column position, not by name, so the SALARY
                ' table's column order has to line up with indexes 2 to c_end.
                Case "SALARY"
                    If DSOrg.Tables("SALARY").Rows.Count > 0 Then
                        For iRowIndex = 0 To DSOrg.Tables("SALARY").Rows.Count - 1
                            Dim c_end As Integer = 0
                            If gCurrentFinyear > 2017 Then
                                ' c_end is 28 for years after 2017 and 27 otherwise, one index
                                ' more when the 337A column exists. Columns 0 and 1 are never
                                ' touched.
                                c_end = 28
                            Else
                                c_end = 27
                            End If
                            For iCellIndex = 2 To c_end
                                ' A cell counts as blank when it is DBNull or converts to an empty
                                ' string. An empty cell at index 5 becomes 0, while "0.00" or any
                                ' text is kept.
                                If IsDBNull(DSOrg.Tables("SALARY").Rows(iRowIndex)(iCellIndex)) Or Convert.ToString(DSOrg.Tables("SALARY").Rows(iRowIndex)(iCellIndex)) = "" Then
                                    DSOrg.Tables("SALARY").Rows(iRowIndex)(iCellIndex) = 0
                                End If
                            Next
                        Next
                    End If
                ' BSR codes are cleaned and left-padded so that short codes reach the seven-digit
                ' length the BSR Code column pattern expects.
                Case "DEPOSIT"
                    If DSOrg.Tables("HeadEntryTaxDeposit2013").Rows.Count > 0 Then
                        For iRowIndex = 0 To DSOrg.Tables("HeadEntryTaxDeposit2013").Rows.Count - 1
                            Dim strBSRCOde As String = DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(iRowIndex)("BSR Code").ToString().Trim()

                            ' The cleanup runs in order: an outer trim, then TrimSpecialChars,
                            ' then removal of all whitespace, including spaces inside the code.
                            ' For example, "12 34" becomes "1234".
                            strBSRCOde = GlobalRevisedFunction.TrimSpecialChars(strBSRCOde)
                            If strBSRCOde.Trim.Length > 0 Then
                                strBSRCOde = Regex.Replace(strBSRCOde, "\s+", "", RegexOptions.IgnoreCase)
                            End If

                            ' The cleaned value is stored first. The padding below overwrites it
                            ' only for lengths 1 to 6, so an empty code stays empty and a code of
                            ' seven or more characters is kept as cleaned.
                            DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(iRowIndex)("BSR Code") = strBSRCOde
                            ' Each length gets enough zeros to make seven characters: "45" becomes
                            ' "0000045" and "123456" becomes "0123456". Only one of the six checks
                            ' can match, because strBSRCOde itself is not changed.
                            If strBSRCOde.Length > 0 AndAlso strBSRCOde.Length < 7 Then
                                If strBSRCOde.Length = 1 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(iRowIndex)("BSR Code") = "000000" & strBSRCOde
                                End If
                                If strBSRCOde.Length = 2 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(iRowIndex)("BSR Code") = "00000" & strBSRCOde
                                End If
                                If strBSRCOde.Length = 3 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(iRowIndex)("BSR Code") = "0000" & strBSRCOde
                                End If
                                If strBSRCOde.Length = 4 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(iRowIndex)("BSR Code") = "000" & strBSRCOde
                                End If
                                If strBSRCOde.Length = 5 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(iRowIndex)("BSR Code") = "00" & strBSRCOde
                                End If
                                If strBSRCOde.Length = 6 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit2013").Rows(iRowIndex)("BSR Code") = "0" & strBSRCOde
                                End If

                            End If
                        Next
                    End If
                Case "PERQUISITES"
                    If DSOrg.Tables("PERQUISITES").Rows.Count > 0 Then
                        ' This adds the hidden SNO and SnOrder columns only when perquisite rows
                        ' were loaded, and it assumes the perquisites table is Tables(0). Columns
                        ' that already exist are not added again.
                        If Not DSOrg.Tables(0).Columns.Contains("SNO") Then
                            DSOrg.Tables(0).Columns.Add(createDataColumn("SNO", GetType(String), True))
                        End If
                        If Not DSOrg.Tables(0).Columns.Contains("SnOrder") Then
                            DSOrg.Tables(0).Columns.Add(createDataColumn("SnOrder", GetType(String), True))
                        End If

                    End If
                Case Else

            End Select

            ' FD users data has no branch in the column Select Case. Its layout is therefore built
            ' here, after the naming loop and the data normalisation and just before binding.
            If sImpType = "FDUSERSDATA" Then
                Label4.Text = "Import FD Users Data"
                dgv.Columns.Add(createTextColumn("GL HeadID*", "GL HeadID", 20, GetType(String), False, , "", False, True))
                dgv.Columns.Add(createTextColumn("Customer Num*", "Adm/Customer Number", 100, GetType(String), False, , "", False, True))
                dgv.Columns.Add(createTextColumn("Name*", "Name", 100, GetType(String), False, , "", False, True))
                dgv.Columns.Add(createTextColumn("PAN*", "PAN", 15, GetType(String), False, , "", False, True))
                dgv.Columns.Add(CreateDateColumn("Date of Birth *", "Date of Birth", 10, GetType(Date), False, , "", False, True))
                dgv.Columns.Add(createTextColumn("Residential Status*", "Residential Status", 37, GetType(String), False, , "", False, True))
                dgv.Columns.Add(createTextColumn("Flat Door Block", "Flat Door Block", 50, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                dgv.Columns.Add(createTextColumn("Premises Name", "Premises Name", 50, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                dgv.Columns.Add(createTextColumn("Road", "Road Street Lane", 50, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                dgv.Columns.Add(createTextColumn("Area", "Area Locality", 50, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                dgv.Columns.Add(createTextColumn("City", "Town City District", 50, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                ' State and gender use createComboBoxColumnForm15GH, while recipient type uses the
                ' same createComboBoxColumn as the Others layout.
                dgv.Columns.Add(createComboBoxColumnForm15GH("State Name*", "State", 250, GetType(String), False))
                ' Six digits with a non-zero first digit: "110001" matches, while "010001" does
                ' not.
                dgv.Columns.Add(createTextColumn("Pin Code*", "PIN", 6, GetType(String), False, , "^[1-9]{1}[0-9]{5}$", , True))
                dgv.Columns.Add(createTextColumn("Fixed Deposit Receipt Number", "Fixed Deposit Receipt Number", 125, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
                ' STD code takes one to five digits starting with 1 to 9. Contact number takes
                ' exactly ten digits starting with 1 to 9, so "9876543210" matches and
                ' "0987654321" does not.
                dgv.Columns.Add(createTextColumn("STD Code", "STD Code", 6, GetType(String), False, , "^[1-9]{1}[0-9]{0,4}$", , True))
                dgv.Columns.Add(createTextColumn("Contact Number", "Contact Number", 10, GetType(String), False, , "^[1-9]{1}[0-9]{9}$", , True))
                dgv.Columns.Add(createComboBoxColumnForm15GH("Gender*", "Gender", 200, GetType(String), False))
                dgv.Columns.Add(createComboBoxColumn("Recepient Type*", "Recipient Type", 200, GetType(String), False))
                dgv.Columns.Add(CreateDateColumn("Opening/Effective Date*", "Opening/Effective Date", 10, GetType(Date), False, , "", True, True))
                dgv.Columns.Add(CreateDateColumn("Maturity Date*", "Maturity Date", 10, GetType(Date), False, , "", True, True))
                ' FD period, mode of interest and rate of interest each allow a whole number of 1
                ' to 10 digits with no leading zero. "12" matches, while "7.5" and "0" do not.
                dgv.Columns.Add(createTextColumn("FD Period*", "FD Period", 10, GetType(String), False, , "^[1-9]{1}[0-9]{0,9}$", , True))
                dgv.Columns.Add(createTextColumn("Mod of Interest*", "Mod of Interest", 15, GetType(String), False, , "^[1-9]{1}[0-9]{0,9}$", , True))
                dgv.Columns.Add(createTextColumn("Rate of Interest*", "Rate of Interest", 5, GetType(String), False, , "^[1-9]{1}[0-9]{0,9}$", , True))
                ' FD amount passes "NUMBER" in the argument where other layouts pass "float" or a
                ' regular expression.
                dgv.Columns.Add(CreateNumColumn("FD Amount*", "FD Amount", 14, GetType(String), False, , "NUMBER", True, True))
                dgv.Columns.Add(createTextColumn("Status", "Status", 50, GetType(String), False, , "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", , True))
            End If
            ' With automatic generation off, only the columns built above are shown. Table columns
            ' with no matching grid column stay out of view, such as the Option1 column added for
            ' 26Q.
            dgv.AutoGenerateColumns = False

            dgv.DataSource = DSOrg
            Select Case sImpType
                Case "DEDUCTEE"
                    dgv.DataMember = "DeducteeMaster"
                Case "DEPOSIT"
                    dgv.DataMember = "HeadEntryTaxDeposit2013"
                Case "Others"
                    dgv.DataMember = "DeducteeMaster"
                Case "TRANSACTION"
                    ' The transaction table is treated as Tables(0). DeducteeCode, DeducteeID and
                    ' FormCode are added when missing, so the DeducteeCode and DeducteeID grid
                    ' columns have data columns to bind to. Any failure here is ignored, and
                    ' binding still goes ahead.
                    Try
                        If Not DSOrg.Tables(0).Columns.Contains("DeducteeCode") Then
                            DSOrg.Tables(0).Columns.Add(createDataColumn("DeducteeCode", GetType(String), True))
                        End If
                        If Not DSOrg.Tables(0).Columns.Contains("DeducteeID") Then
                            DSOrg.Tables(0).Columns.Add(createDataColumn("DeducteeID", GetType(String), True))
                        End If
                        If Not DSOrg.Tables(0).Columns.Contains("FormCode") Then
                            DSOrg.Tables(0).Columns.Add(createDataColumn("FormCode", GetType(String), True))
                        End If
                    Catch ex As Exception

                    End Try


                    dgv.DataMember = ("DeducteeTransactions2013")
                    ' Hiding by name works because the naming loop gave this column the name
                    ' DeducteeID.
                    dgv.Columns("DeducteeID").IsVisible = False
                    ' The FormCode column has an empty Name, so it is hidden by position: it is
                    ' the column added right after DeducteeID.
                    dgv.Columns(dgv.Columns.IndexOf(dgv.Columns("DeducteeID")) + 1).IsVisible = False
                    ' fillDeducteeCode runs only after DataMember is set, so it works on the bound
                    ' transaction rows with the DeducteeCode column already present.
                    fillDeducteeCode()
                Case "SALARY"
                    dgv.DataMember = "SALARY"

                Case "PERQUISITES"
                    dgv.DataMember = "PERQUISITES"
                    ' The SNO and SnOrder grid columns are found by the names the naming loop set,
                    ' and then hidden. Their table columns were added earlier in the second Select
                    ' Case when missing.
                    dgv.Columns("SNO").IsVisible = False
                    dgv.Columns("SnOrder").IsVisible = False

                Case "ALLOWANCES"
                    dgv.DataMember = "ALLOWANCES"
                Case "LANDLORD DETAILS"
                    dgv.DataMember = "LANDLORD DETAILS"
                Case "LENDER DETAILS"
                    dgv.DataMember = "LENDER DETAILS"
                Case "SUPERANNUATION FUND"
                    dgv.DataMember = "SUPERANNUATION FUND"
                Case "DEDUCTIONS VIA 80C,80CCC,80CCD"
                    dgv.DataMember = "DEDUCTIONS VIA 80C,80CCC,80CCD"
                Case "DEDUCTIONS OTHER VIA"
                    dgv.DataMember = "DEDUCTIONS OTHER VIA"
                Case "FDUSERSDATA"
                    dgv.DataMember = "FDUSERSDATA"
            End Select
        Catch ex As Exception
            ' Any exception in the steps above stops the rest of the method and is shown in a
            ' message box. The grid may then be left partly built or unbound.
            ShowMessage(ex.Message.ToString(), MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


End Class
