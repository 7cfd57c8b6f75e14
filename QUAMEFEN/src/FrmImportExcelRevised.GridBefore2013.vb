' Builds the import preview grid's columns for whichever kind of data is being imported, then
' binds the grid to the matching table of the shared data set. The import type held in sImpType
' picks the column layout. The rounding flags pick the amount patterns, and the current form code
' and financial year add one optional column. Columns must be built, named and frozen before
' binding, because the grid then shows only those columns and later code finds them by name.
' Option Compare Text makes every string comparison in the file case-insensitive, so "OTHERS"
' matches the "Others" case just as "Others" does.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Telerik.WinControls.UI
Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Resets and rebuilds dgv on every call, so it can be run again when the import type changes.
    ''' It reads sImpType, roundoffanxflag, roundoffsalflag, gCurrentFormCode and gCurrentFinyear,
    ''' and for deductee imports it rewrites the State values in DSOrg.Tables(0) before binding.
    ''' </summary>
    Private Sub loadOrganisationGrid()
        Dim i As Integer = 0
        Dim UpperBound As Integer = 0
        ' Columns are cleared and the data source dropped before new columns are added, so a
        ' previous layout or binding cannot mix with the new one. The error list grid is emptied
        ' too, so errors from an earlier load do not stay on screen.
        dgv.Columns.Clear()
        dgv.DataSource = Nothing
        dgvErrorList.Rows.Clear()


        ' The serial number column is always first and has an empty field name. The naming loop
        ' below starts at index 1, so this column keeps its own name.
        dgv.Columns.Add(createTextColumn("Sr.No.", "", 5, GetType(String), True, 70, "", False, True))
        ' With Option Compare Text these case labels match regardless of case. An import type that
        ' matches no case leaves only the serial column, and the grid is bound to DSOrg with no
        ' DataMember chosen.
        Select Case sImpType
            Case "DEDUCTEE", "Others"
                ' The free-text address fields share one pattern: letters, digits and the listed
                ' punctuation, repeated any number of times. Because of the trailing * an empty
                ' value also fits, which is how the optional fields such as Flat No. accept
                ' blanks.
                dgv.Columns.Add(createTextColumn("Name *", "Name", 75, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Flat No.", "FlatNo", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Premises Name", "Premises", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Road", "Road", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("Area", "Area", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                dgv.Columns.Add(createTextColumn("City", "City", 25, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                ' State is a combo box column rather than free text. The loop below rewrites the
                ' State values in the first table to upper case or to fixed spellings.
                dgv.Columns.Add(createComboBoxColumn("State Name *", "State", 250, GetType(String), False))
                ' A pin code must be exactly six digits, for example "560001". Five digits or a
                ' value with spaces fails the anchored pattern.
                dgv.Columns.Add(createTextColumn("Pin Code", "PinCode", 6, GetType(String), False, -1, "^[0-9]{6}$", False, True))
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "", False, True))
                ' Date of birth, date of joining, gender and father's name are added only for the
                ' DEDUCTEE type. "Others" skips straight to the email column, so the two layouts
                ' differ in the middle of the grid.
                If sImpType = "DEDUCTEE" Then
                    dgv.Columns.Add(CreateDateColumn("Date of Birth *", "DateofBirth", 10, GetType(DateTime), False, -1, "", False, True))
                    dgv.Columns.Add(CreateDateColumn("Date of Joining *", "DateofJoining", 10, GetType(DateTime), False, -1, "", False, True))
                    dgv.Columns.Add(createComboBoxColumn("Gender *", "Gender", 200, GetType(String), False))
                    dgv.Columns.Add(createTextColumn("Father Name", "FatherName", 75, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                End If
                dgv.Columns.Add(createTextColumn("Email Address", "EmailID", 75, GetType(String), False, -1, "^([\.a-zA-Z0-9_\-])+@([a-zA-Z0-9_\-])+(([a-zA-Z0-9_\-])*\.([a-zA-Z0-9_\-])+)+$", False, True))
                ' Both deductee-style types get the same heading. DEDUCTEE ends with a Designation
                ' column, while Others ends with a Recepient Type combo box.
                If sImpType = "DEDUCTEE" Then
                    Label4.Text = "Deductee Master Data"
                    dgv.Columns.Add(createTextColumn("Designation *", "Designation", 20, GetType(String), False, -1, "^([a-z]|[A-Z]|[0-9]|[.]|[-]|[,]|['_ /()#&;:])*$", False, True))
                ElseIf sImpType = "Others" Then
                    Label4.Text = "Deductee Master Data"
                    dgv.Columns.Add(createComboBoxColumn("Recepient Type", "RecptType", 200, GetType(String), False))
                End If
                ' UpperBound is Rows.Count - 1, so an empty first table gives -1 and the loop body
                ' never runs.
                UpperBound = DSOrg.Tables(0).Rows.Count - 1
                For i = 0 To UpperBound
                    ' Each State value is compared after upper-casing. Three newer spellings are
                    ' swapped for fixed older spellings, so "Odisha" becomes "ORISSA" and
                    ' "Uttarakhand" becomes "UTTARANCHAL".
                    If UCase(DSOrg.Tables(0).Rows(i)("State").ToString) = "LAKSHWADEEP" Then
                        DSOrg.Tables(0).Rows(i)("State") = UCase("LAKHSWADEEP")
                    ElseIf UCase(DSOrg.Tables(0).Rows(i)("State").ToString) = "ODISHA" Then
                        DSOrg.Tables(0).Rows(i)("State") = UCase("ORISSA")
                    ElseIf UCase(DSOrg.Tables(0).Rows(i)("State").ToString) = "UTTARAKHAND" Then
                        DSOrg.Tables(0).Rows(i)("State") = UCase("UTTARANCHAL")
                    Else
                        ' Every other state is written back in upper case, for example "Kerala"
                        ' becomes "KERALA". A DBNull state turns into an empty string here,
                        ' because DBNull.ToString returns an empty string.
                        DSOrg.Tables(0).Rows(i)("State") = UCase(DSOrg.Tables(0).Rows(i)("State").ToString)
                    End If
                Next
            ' The transaction layout puts identification columns first, then amounts and dates.
            ' Two unbound-looking helper columns, DeducteeID and FormCode, are always added last.
            Case "TRANSACTION"
                Label4.Text = "Transaction Data"
                dgv.Columns.Add(createTextColumn("Challan Serial No", "ChallanSerial", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("Deductee Name ", "Deductee Name", 75, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("Deductee Code", "DeducteeCode", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createComboBoxColumn("Section Code", "SectionCode", 200, GetType(String), True))
                ' With roundoffanxflag False, amount columns get a digits pattern with an optional
                ' dot and one or two decimals, for example "1250.5". Otherwise the string "float"
                ' is passed in the same argument slot.
                If roundoffanxflag = False Then
                    dgv.Columns.Add(CreateNumColumn("Payment Amount", "PaymentAmount", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                Else
                    dgv.Columns.Add(CreateNumColumn("Payment Amount", "PaymentAmount", 14, GetType(String), False, -1, "float", True, True))
                End If
                ' The cash withdrawal column is added only for forms 27Q and 26Q from financial
                ' year 2019 on. Form 24Q in 2020 or form 26Q in 2018 gets no such column, which
                ' shifts the position of every later column by one.
                If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2019 Then
                    If roundoffanxflag = False Then
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    Else
                        dgv.Columns.Add(CreateNumColumn("Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", 14, GetType(String), False, -1, "float", True, True))
                    End If
                End If
                ' Both transaction dates use the date column builder with DateTime as the type,
                ' unlike the amount columns, which are declared as String.
                dgv.Columns.Add(CreateDateColumn("Date of Tax Deducted", "DateTaxDeducted", 10, GetType(DateTime), False, -1, "", True, True))
                dgv.Columns.Add(CreateDateColumn("Date of Amount Paid", "DateAmountPaid", 10, GetType(DateTime), False, -1, "", True, True))
                If roundoffanxflag = False Then
                    dgv.Columns.Add(CreateNumColumn("TDS Amount User", "TDSAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("Surcharge Amount User", "SurchargeAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("EC Amount User", "ECAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("SHEC Amount User", "SHECAmtUser", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    ' Total Amount User is the one amount column in this group passed False in the
                    ' eighth argument, where its neighbours pass True. The same difference appears
                    ' in the rounded branch below.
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

                ' DeducteeID and FormCode are added last with width -1 and False as the final
                ' argument, and both are hidden after binding. FormCode has an empty field name,
                ' so the naming loop gives it an empty name.
                dgv.Columns.Add(createTextColumn("Deductee ID", "DeducteeID", -1, GetType(String), False, -1, "", False, False))
                dgv.Columns.Add(createTextColumn("FormCode", "", -1, GetType(String), False, -1, "", False, False))
            ' The deposit layout passes "float" for all its amount columns whatever the rounding
            ' flags say. Its field names contain spaces, slashes and question marks, so the bound
            ' table's column names must match them exactly.
            Case "DEPOSIT"
                Label4.Text = "Challan Data"
                dgv.Columns.Add(createTextColumn("Challan Month", "Month", 10, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createComboBoxColumn("Section Code", "Section Code", 200, GetType(String), True))
                dgv.Columns.Add(CreateNumColumn("Income Tax", "TDS (Income Tax)", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Surcharge", "Surcharge", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Education Cess", "Education Cess", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Interest", "Interest", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Others", "Others", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Total Tax Deposited", "Total Tax Deposited", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(createTextColumn("Cheque/DD No (if any)", "Cheque/DD No (if any)", 15, GetType(String), False, -1, "", True, True))
                ' The BSR code and the 24G receipt number must be exactly seven digits, and the
                ' DDO sequence code exactly five. For example "0510002" fits the BSR pattern and
                ' "510002" does not.
                dgv.Columns.Add(createTextColumn("BSR Code", "BSR Code", 7, GetType(String), False, -1, "^[0-9]{7}$", True, True))
                dgv.Columns.Add(CreateDateColumn("Date on which tax deposited", "Date on which tax deposited", 10, GetType(DateTime), False, -1, "", True, True))
                dgv.Columns.Add(createTextColumn("Transfer voucher / challan serial No", "Transfer voucher / challan serial No", 9, GetType(String), False, -1, "", True, True))
                dgv.Columns.Add(CreateCheckColumn("Whether TDS deposited by book entry?", "Whether TDS deposited by book entry?", 5, GetType(String), False, -1, "", True, True))
                dgv.Columns.Add(createTextColumn("24G Receipt No", "24G Receipt No", 7, GetType(String), False, -1, "^[0-9]{7}$", True, True))
                dgv.Columns.Add(createTextColumn("DDO Seq Code", "DDO Seq Code", 5, GetType(String), False, -1, "^[0-9]{5}$", True, True))
                dgv.Columns.Add(CreateNumColumn("Interest 1", "Interest 1", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("Others 1", "Others 1", 14, GetType(String), False, -1, "float", True, True))
                ' ValidateBSRCode runs while dgv is still unbound, because DataSource was cleared
                ' at the top and is set only after the Select. It therefore runs before the
                ' deposit table is attached to the grid.
                Call ValidateBSRCode()
            ' The salary layout uses numbered item columns. Their patterns depend on
            ' roundoffsalflag, not on roundoffanxflag, so the two flags can give salary and
            ' transaction amounts different rules.
            Case "SALARY"
                Label4.Text = "Salary Data"
                dgv.Columns.Add(createTextColumn("EMP CODE", "EMP CODE", 40, GetType(String), False, -1, "", False, True))
                ' PAN here must be five letters, four digits and one letter, for example
                ' "ABCDE1234F". The deductee and transaction PAN columns pass an empty pattern
                ' instead.
                dgv.Columns.Add(createTextColumn("PAN *", "PAN", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                ' Both branches add the same 23 columns in the same order and differ only in the
                ' pattern argument. A column added to one branch must be added to the other, or
                ' the layout will change with the flag.
                If roundoffsalflag = False Then
                    dgv.Columns.Add(CreateNumColumn("332A", "332A", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("332B", "332B", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("332C", "332C", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("332D", "332D", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("332A+332B+332C-332D", "332A+332B+332C-332D", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("333A", "333A", 14, GetType(String), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("333B", "333B", 14, GetType(DateTime), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
                    dgv.Columns.Add(CreateNumColumn("333A+333B", "333A+333B", 14, GetType(DateTime), False, -1, "^[0-9]+(\.[0-9][0-9]?)?", True, True))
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
                    dgv.Columns.Add(CreateNumColumn("332A", "332A", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("332B", "332B", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("332C", "332C", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("332D", "332D", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("332A+332B+332C-332D", "332A+332B+332C-332D", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("333A", "333A", 14, GetType(String), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("333B", "333B", 14, GetType(DateTime), False, -1, "float", True, True))
                    dgv.Columns.Add(CreateNumColumn("333A+333B", "333A+333B", 14, GetType(DateTime), False, -1, "float", True, True))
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
            ' Allowances, and the two deduction layouts that follow, pass "float" for every amount
            ' column, and each checks the employee PAN with the same five-letters, four-digits,
            ' one-letter pattern as salary.
            Case "ALLOWANCES"
                Label4.Text = "ALLOWANCES"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(CreateNumColumn("AMOUNT 332D", "AMOUNT 332D", 14, GetType(String), False, -1, "float", True, True))
            ' The case label, the heading and the DataMember below use the same literal string, so
            ' the table in DSOrg must carry exactly this name for the binding to work.
            Case "DEDUCTIONS VIA 80C,80CCC,80CCD"
                Label4.Text = "DEDUCTIONS VIA 80C,80CCC,80CCD"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("SECTION", "SECTION", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("DESCRIPTION", "DESCRIPTION", 200, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(CreateNumColumn("GROSS AMOUNT", "GROSS AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("QUALIYFING AMOUNT", "QUALIYFING AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 337", "DEDUCTIBLE AMOUNT 337", 14, GetType(String), False, -1, "float", True, True))
            ' The label "DEDUCTIONS OTHER VIA" also serves as the DataMember name further down, so
            ' renaming it means renaming the table as well.
            Case "DEDUCTIONS OTHER VIA"
                Label4.Text = "DEDUCTIONS OTHER VIA"
                dgv.Columns.Add(createTextColumn("Employee Serial No", "Employee Serial No", 40, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(createTextColumn("EMP PAN NO", "EMP PAN NO", 10, GetType(String), False, -1, "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$", False, True))
                dgv.Columns.Add(createTextColumn("SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", 100, GetType(String), False, -1, "", False, True))
                dgv.Columns.Add(CreateNumColumn("GROSS AMOUNT", "GROSS AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("QUALIYFING AMOUNT", "QUALIYFING AMOUNT", 14, GetType(String), False, -1, "float", True, True))
                dgv.Columns.Add(CreateNumColumn("DEDUCTIBLE AMOUNT 338", "DEDUCTIBLE AMOUNT 338", 14, GetType(String), False, -1, "float", True, True))
        End Select
        ' Each column from index 1 on takes its FieldName as its Name, so later lookups such as
        ' dgv.Columns("DeducteeID") resolve by field name. Index 0 is skipped because the serial
        ' column has an empty field name.
        For i = 1 To dgv.Columns.Count - 1
            dgv.Columns(i).Name = dgv.Columns(i).FieldName
        Next
        ' Turning off auto-generation before setting DataSource keeps the grid to the columns
        ' built above. Otherwise it would add a column for each data column the bound table has.
        dgv.AutoGenerateColumns = False
        ' The whole data set is bound first, and the Select below then picks the table through
        ' DataMember.
        dgv.DataSource = DSOrg
        ' The DataMember names match the import types except for DEDUCTEE and Others, which share
        ' DeducteeMaster, DEPOSIT, which uses HeadEntryTaxDepositRevised, and TRANSACTION, which
        ' uses DeducteeTransactionsRevised.
        Select Case sImpType
            Case "DEDUCTEE"
                dgv.DataMember = "DeducteeMaster"
            Case "DEPOSIT"
                dgv.DataMember = "HeadEntryTaxDepositRevised"
            Case "Others"
                dgv.DataMember = "DeducteeMaster"
            Case "TRANSACTION"
                ' The three helper columns are added to DSOrg.Tables(0) only when missing, so
                ' repeated loads do not add them twice. Tables(0) is assumed to be the transaction
                ' table that the grid is bound to next.
                If Not DSOrg.Tables(0).Columns.Contains("DeducteeCode") Then
                    DSOrg.Tables(0).Columns.Add(createDataColumn("DeducteeCode", GetType(String), True))
                End If
                If Not DSOrg.Tables(0).Columns.Contains("DeducteeID") Then
                    DSOrg.Tables(0).Columns.Add(createDataColumn("DeducteeID", GetType(String), True))
                End If
                If Not DSOrg.Tables(0).Columns.Contains("FormCode") Then
                    DSOrg.Tables(0).Columns.Add(createDataColumn("FormCode", GetType(String), True))
                End If
                ' The helper columns exist in the table before this binding, so the grid columns
                ' named DeducteeCode, DeducteeID and FormCode can find their data.
                dgv.DataMember = "DeducteeTransactionsRevised"
                ' DeducteeID can be hidden by name because the naming loop copied its field name
                ' into its Name.
                dgv.Columns("DeducteeID").IsVisible = False
                ' FormCode is hidden by position, because its empty field name left it with an
                ' empty Name. This relies on FormCode being the last column added in the
                ' transaction layout.
                dgv.Columns(dgv.Columns.Count - 1).IsVisible = False
                ' fillDeducteeCode runs only after the grid is bound to the transaction table and
                ' the helper columns are hidden, so it sees the final transaction layout.
                Call fillDeducteeCode()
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
