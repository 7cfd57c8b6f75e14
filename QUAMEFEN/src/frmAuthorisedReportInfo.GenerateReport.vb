' Builds the tax statements and certificates for the current organisation, form code and financial
' year when the OK button on the authorised-person form is clicked. The handler first refreshes
' database work tables from the transaction and challan tables: DDTransactionTempReport or its
' 2013 counterpart, MonthlyTDSReport and the token copy in OrgAuthorisedPersons. It then loads a
' Crystal Reports layout chosen by form code and year and fills its formula fields from the form's
' text boxes and the selected row of dgvAuthorised. The result is shown in frmrptorganisation,
' exported per employee for digital signing, exported in bulk, or handed to the e-mail helpers.
' Much of its input is shared state it does not declare, including gCurrentFormCode,
' gCurrentFinyear, gCurrentQuarter, empid, sButtonName, SSelectAll and sDGCancel. Option Compare
' Text makes every string equality test in the file ignore case.
Option Compare Text
Option Strict Off
Option Explicit On
Imports DataAccessLayer
Imports DataAccessLayer.ModCommon
Imports System.IO
Imports GenricClass
Imports GenericWrapper
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Telerik.WinControls.UI
Imports TaxGenricReportFunction
Imports TaxReportFunction
Partial Public Class frmAuthorisedReportInfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the temp report tables for the current form code, picks the .rpt by form code and
    ''' financial year, and fills its formula fields. It then shows, exports, signs or e-mails the
    ''' result. The steps run in this order, each branch closes or disposes the form when done, and
    ''' any exception goes to the single handler at the end.
    ''' </summary>
    Private Sub btnAuthorisedReportInfoOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAuthorisedReportInfoOk.Click
        ' Unregistered copies only see the demo dialog, and nothing is built.
        If Not bRegisteredUser Then

            ' frmDemo is shown modally through its default instance, so the click handler waits
            ' until the demo dialog is closed and then returns without touching the database.
            frmDemo.ShowDialog()
            Exit Sub
        End If

        ' The PDF progress bar starts at zero and hidden. Only the three signing loops further
        ' down make it visible and set its Maximum to the number of employee ids being exported.
        PbarPdf.Minimum = 0
        PbarPdf.Visible = False
        ' The counter is declared outside the Try so that every For loop in the branches below can
        ' reuse it. Each loop restarts it from zero, so no value carries from one loop to the
        ' next.
        Dim i As Integer
        Try
            ' rptTempQuery gathers the SQL for refilling the work tables and is executed once per
            ' form-code branch. The 16ExemptDeduction branch builds nothing, so for that code no
            ' temp-table statement is run here.
            Dim rptTempQuery As String = ""
            Dim sTemp As String = ""
            Dim selFormula As String = ""
            Dim sAuth As DataTable
            Dim sSelect As String
            ' A single Crystal ReportDocument is created below and reused by the viewer branches.
            ' The branches load a .rpt into it, set formulas and selection, pass it through
            ' setReportConnection and hand it to the viewer or an export helper.
            Dim rptdoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim reportpath As String
            Dim dt As DataTable
            ' emplist ends up as complete Crystal formula text, quotes included, and is assigned
            ' directly to the exceptEmpId formulas of the 24Q annexures.
            Dim emplist As String
            ' sSeries16 receives "number;org;series" text in both Form 16 loops, for example
            ' "7;ORG;A" for the third employee when the start number is 5.
            Dim sSeries16 As String
            ' When no form code is set at all, the whole temp-table refresh is skipped and control
            ' goes straight to the token update and the report selection further down.
            If gCurrentFormCode IsNot Nothing Then

                ' For these seven codes the quarter already shown in cmbquater is kept. The empty
                ' Then branch leaves the combo untouched, and only other codes copy the quarter
                ' from the annual returns form.
                If gCurrentFormCode = "24Q" Or gCurrentFormCode = "26Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "16/16AA" Or gCurrentFormCode = _
                    "12BA" Or gCurrentFormCode = "16ExemptDeduction" Then
                Else
                    ' Other form codes take the quarter from frmAnnualQuarterReturns one position
                    ' lower: its index 2 selects index 1 here.
                    cmbquater.SelectedIndex = frmAnnualQuarterReturns.TlsCmbQuarter.SelectedIndex - 1
                End If
                ' Option Compare Text makes these matches case-insensitive. Text matching no case
                ' leaves sTemp empty.
                Select Case cmbquater.Text.ToString
                    ' Quarter1 gives the month numbers 1, 2 and 3 as the text of an SQL IN clause,
                    ' with a leading space so it can be appended directly after a column name.
                    Case "Quarter1"
                        sTemp = " in(1,2,3)"

                    ' Quarter2 gives month numbers 4 to 6 as IN-clause text.
                    Case "Quarter2"
                        sTemp = " in(4,5,6)"

                    ' Quarter3 gives month numbers 7 to 9 as IN-clause text.
                    Case "Quarter3"
                        sTemp = " in(7,8,9)"

                    ' Quarter4 gives month numbers 10 to 12 as IN-clause text.
                    Case "Quarter4"
                        sTemp = " in(10,11,12)"

                End Select

                ' Only the four quarterly statement codes rebuild the transaction temp table
                ' filtered by form code. Because of Option Compare Text, a code stored as "26q"
                ' also takes this path.
                If gCurrentFormCode = "24Q" Or gCurrentFormCode = "26Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "27Q" Then
                    ' From 2013 the tables with the 2013 suffix are used, and earlier years read
                    ' the unsuffixed tables. The same split recurs in the non-quarterly branch and
                    ' in the Form 16 annexure filters.
                    If gCurrentFinyear >= 2013 Then
                        ' GetDataBaseTable returns a DataTable listing the database tables.
                        ' DataTable.Select with a TABLE_NAME filter is then used to test whether a
                        ' given table is present.
                        Dim Task As DataTable = ClsDLDataManager.GetDataBaseTable()

                        ' Existence is checked in the TABLE_NAME column of the returned table
                        ' list. If the temp table exists, only this org's rows for the year are
                        ' replaced. Otherwise SELECT INTO creates it with
                        ' DeducteeTransactions2013's columns. INSERT ... SELECT * depends on both
                        ' tables keeping the same column order.
                        If Task.Select("TABLE_NAME='DDTransactionTempReport2013'").Length > 0 Then
                            selFormula = "Delete from DDTransactionTempReport2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' and finyear=" & gCurrentFinyear & " "
                            ClsDLDataManager.executequery(selFormula, True)
                            ' The copy keeps this org, this year and this form code only, so a 24Q
                            ' run does not pull 26Q transactions into the temp table even though
                            ' the source table holds them all.
                            rptTempQuery = " insert  into DDTransactionTempReport2013  select * from DeducteeTransactions2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' and finyear=" & gCurrentFinyear & " "
                            rptTempQuery = rptTempQuery & " and formcode ='" & gCurrentFormCode & "' "
                            ' A transaction is copied only when its challan belongs to the same
                            ' org, year and form code. The clause continues on the following line
                            ' with the quarter test and the deactivated-user condition.
                            rptTempQuery = rptTempQuery & " and Challanid  in (Select Challanid from HeadentryTaxdeposit2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            ' The challan filter uses gCurrentQuarter, not the quarter shown in
                            ' cmbquater, so the two must agree for the statement to match the
                            ' screen.
                            rptTempQuery = rptTempQuery & " and finyear=" & gCurrentFinyear & " and formcode ='" & gCurrentFormCode & "' and CH_Qtr = " & gCurrentQuarter & " ) " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear)
                        Else
                            ' On the first run the table does not yet exist, so SELECT INTO
                            ' creates it from the query's result. The same org, year, form-code
                            ' and challan filters apply as in the insert path.
                            rptTempQuery = " Select * into DDTransactionTempReport2013 from DeducteeTransactions2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' and finyear=" & gCurrentFinyear & " "
                            rptTempQuery = rptTempQuery & " and formcode ='" & gCurrentFormCode & "' "
                            rptTempQuery = rptTempQuery & " and Challanid  in (Select Challanid from HeadentryTaxdeposit2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            rptTempQuery = rptTempQuery & " and finyear=" & gCurrentFinyear & " and formcode ='" & gCurrentFormCode & "' and CH_Qtr = " & gCurrentQuarter & " ) " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear)
                        End If
                        ' Section rows are inserted only when TableSection_Amount exists. They are
                        ' inserted before the temp-table query at the end of this block runs. From
                        ' 2026 the numeric codes are used, earlier years use the letter codes.
                        If Task.Select("TABLE_NAME='TableSection_Amount'").Length > 0 Then
                            ' The year decides which set of four codes is passed to
                            ' InsertSectionValue. The four calls run one after another, each with
                            ' one code, and all of them run before the temp-table query at the end
                            ' of this block.
                            If gCurrentFinyear >= 2026 Then
                                InsertSectionValue("1033")
                                InsertSectionValue("1037")
                                InsertSectionValue("1059")
                                InsertSectionValue("1061")
                            Else
                                InsertSectionValue("4BP")
                                InsertSectionValue("4RP")
                                InsertSectionValue("4SP")
                                InsertSectionValue("4AP")
                            End If
                        End If
                    Else
                        ' The table list is fetched again for the older tables, and the same
                        ' existence test then chooses between emptying and inserting or creating
                        ' with SELECT INTO.
                        Dim Task As DataTable = ClsDLDataManager.GetDataBaseTable()

                        ' For years before 2013 the existing temp table is emptied for every org
                        ' and year, not only the current one.
                        If Task.Select("TABLE_NAME='DDTransactionTempReport'").Length > 0 Then
                            selFormula = "Delete from DDTransactionTempReport "
                            ClsDLDataManager.executequery(selFormula, True)
                            ' The full DELETE above clears other orgs' rows as well, while this
                            ' copy keeps only the current org, year and form code. After both run,
                            ' the older temp table holds exactly one statement's data.
                            rptTempQuery = " insert into DDTransactionTempReport select * from DeducteeTransactions Where Orgid='" & My.Settings.gCurrentOrgID & "' and finyear=" & gCurrentFinyear & " "
                            rptTempQuery = rptTempQuery & " and formcode ='" & gCurrentFormCode & "' "
                            rptTempQuery = rptTempQuery & " and Challanid  in (Select Challanid from HeadentryTaxdeposit Where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            rptTempQuery = rptTempQuery & " and finyear=" & gCurrentFinyear & " and formcode ='" & gCurrentFormCode & "' and CH_Qtr = " & gCurrentQuarter & " ) " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear)
                        Else
                            ' On the first run for pre-2013 years, SELECT INTO builds
                            ' DDTransactionTempReport with the columns of DeducteeTransactions,
                            ' filtered exactly as in the insert path.
                            rptTempQuery = " Select * into DDTransactionTempReport from DeducteeTransactions Where Orgid='" & My.Settings.gCurrentOrgID & "' and finyear=" & gCurrentFinyear & " "
                            rptTempQuery = rptTempQuery & " and formcode ='" & gCurrentFormCode & "' "
                            rptTempQuery = rptTempQuery & " and Challanid  in (Select Challanid from HeadentryTaxdeposit Where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            rptTempQuery = rptTempQuery & " and finyear=" & gCurrentFinyear & " and formcode ='" & gCurrentFormCode & "' and CH_Qtr = " & gCurrentQuarter & " ) " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear)
                        End If
                    End If
                    ' Runs whichever insert or SELECT INTO the year branch built, for the four
                    ' quarterly statements only.
                    ClsDLDataManager.executequery(rptTempQuery, True)
                ElseIf gCurrentFormCode = "16ExemptDeduction" Then


                ElseIf gCurrentFormCode = "MTR" Or gCurrentFormCode = "SumaryTaxDedEmp" Then
                    ' result receives the employee ids as the text of an SQL IN list, used below
                    ' to limit the monthly pivot to the chosen employees. An empty empid yields ''
                    ' and so matches no employee.
                    Dim result As String
                    ' Turns the semicolon list in empid into a quoted SQL IN list, with embedded
                    ' quotes doubled first. "E1;E2" becomes 'E1','E2'. A trailing semicolon, as in
                    ' "E1;E2;", adds an empty-string member: 'E1','E2',''.
                    result = "'" + empid.Replace("'", "''").Replace(";", "','").Trim.TrimEnd(Convert.ToChar(",")) + "'"

                    ' The monthly table is emptied for this org and year before the pivot refills
                    ' it.
                    selFormula = "Delete from MonthlyTDSReport WHERE OrgId='" & My.Settings.gCurrentOrgID & "' AND FinalYear=" & gCurrentFinyear & " "
                    ' Emptying first means a rerun for the same org and year replaces its rows.
                    ' Without this, the INSERT below would add a second copy of every employee's
                    ' row.
                    ClsDLDataManager.executequery(selFormula, True)

                    ' The statement is built as INSERT INTO ... SELECT * FROM (derived table SRC)
                    ' followed by a PIVOT. SRC produces one row per employee and month name, and
                    ' the PIVOT folds those rows into month columns.
                    rptTempQuery = "INSERT INTO MonthlyTDSReport SELECT * FROM ("
                    ' An employee with no transaction has a null DateAmountPaid after the LEFT
                    ' JOIN, so the month falls back to 1 January of Finyear and lands in the
                    ' January column. FORMAT without a culture uses the session language, so month
                    ' names match the English PIVOT list only under an English session language.
                    rptTempQuery &= "SELECT ESD.Orgid, FORMAT(ISNULL(DT.DateAmountPaid,CAST('01-January-'+CAST(ESD.Finyear AS nvarchar) AS DATE)), 'MMMM') AS MYMONTH, ISNULL(DM.FirstName,'') AS EmployeeName, "
                    ' SUM(ISNULL(...,-1)) gives -1 for an employee with no transaction row, so
                    ' such an employee shows January = -1 rather than an empty cell. AsstYear is
                    ' Finyear + 1, so 2024 gives 2025, and TotalTaxDeductible is fld15 less
                    ' PrvTaxDed.
                    rptTempQuery &= "ESD.Empid, ESD.Finyear, (ESD.Finyear)+1 AS AsstYear, DM.PAN, fld15-PrvTaxDed AS TotalTaxDeductible, SUM(ISNULL(DT.TotalTaxDeductedorCollected,-1)) as TotalTaxDeductedorCollected "
                    ' The LEFT JOIN keeps employees who have salary details but no transaction
                    ' rows, matched on employee id, year and org, so every chosen employee still
                    ' produces a row.
                    rptTempQuery &= "FROM EmployeesalaryDetails ESD LEFT OUTER JOIN DeducteeTransactions2013 DT ON ESD.Empid=DT.DeducteeId AND ESD.FinYear=DT.Finyear AND ESD.Orgid=DT.Orgid "
                    ' DeducteeMaster supplies the first name and PAN. If the master row is
                    ' missing, EmployeeName becomes an empty string through ISNULL, while PAN
                    ' stays NULL.
                    rptTempQuery = rptTempQuery & "LEFT OUTER JOIN DeducteeMaster DM ON DM.OrgID=ESD.Orgid AND DM.DeducteeID=ESD.Empid " _
                    & "Where ESD.Orgid='" & My.Settings.gCurrentOrgID & "' and ESD.Finyear=" & gCurrentFinyear & " "
                    ' Only the chosen employees are kept, less anyone listed in DeducteeActive for
                    ' the year.
                    rptTempQuery = rptTempQuery & "AND ESD.Empid IN(" & result & ")  AND ESD.Empid NOT IN(SELECT DISTINCT DeduteeId from DeducteeActive WHERE OrgId='" & My.Settings.gCurrentOrgID & "' and ActiveYear=" & gCurrentFinyear & ") "
                    ' The GROUP BY repeats the FORMAT expression from the SELECT, so there is one
                    ' sum per employee per month name. For example, May payments of 1000 and 500
                    ' give 1500 in the May column after the pivot.
                    rptTempQuery &= "GROUP BY ESD.Orgid, DM.FirstName, DM.PAN, ESD.Finyear, fld15, PrvTaxDed, ESD.Empid, FORMAT(ISNULL(DT.DateAmountPaid,CAST('01-January-'+CAST(ESD.Finyear AS nvarchar) AS DATE)), 'MMMM') ) "
                    ' The PIVOT spreads tax per employee into twelve month columns in
                    ' April-to-March order. SELECT * returns the non-pivoted columns first: Orgid,
                    ' EmployeeName, Empid, Finyear, AsstYear, PAN, TotalTaxDeductible, then April
                    ' to March. The INSERT matches columns by position, so MonthlyTDSReport must
                    ' keep that column order.
                    rptTempQuery &= "SRC PIVOT (SUM(TotalTaxDeductedorCollected) FOR MYMONTH IN ([April], [May], [June], [July], [August], [September], [October], [November], [December], [January], [February], [March]) ) PIV"
                    ' Runs the whole INSERT with its PIVOT in one call. A failure here goes to the
                    ' outer handler after MonthlyTDSReport has already been emptied for this org
                    ' and year.
                    ClsDLDataManager.executequery(rptTempQuery, True)
                Else
                    ' Non-quarterly codes always empty the whole temp table and need it to exist
                    ' already. There is no SELECT INTO fallback, so a missing table makes the
                    ' DELETE fail into the outer handler.
                    If gCurrentFinyear >= 2013 Then

                        selFormula = "Delete from DDTransactionTempReport2013 "
                        ClsDLDataManager.executequery(selFormula, True)
                        ' Form 16/16AA copies challans from every quarter of the year. The other
                        ' codes here keep only CH_Qtr = gCurrentQuarter.
                        If gCurrentFormCode = "16/16AA" Then
                            ' No form-code filter is applied here, so Form 16/16AA copies
                            ' transactions of every form code for the org and year, as long as
                            ' their challan belongs to that org and year.
                            rptTempQuery = " insert into DDTransactionTempReport2013 select * from DeducteeTransactions2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' and finyear=" & gCurrentFinyear & " "
                            rptTempQuery = rptTempQuery & " and Challanid  in (Select Challanid from HeadentryTaxdeposit2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            rptTempQuery = rptTempQuery & " and finyear=" & gCurrentFinyear & " ) " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear)
                        Else
                            ' The other non-quarterly codes also skip the form-code filter, but
                            ' they keep only challans of the current quarter held in
                            ' gCurrentQuarter.
                            rptTempQuery = " insert into DDTransactionTempReport2013 select * from DeducteeTransactions2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' and finyear=" & gCurrentFinyear & " "
                            rptTempQuery = rptTempQuery & " and Challanid  in (Select Challanid from HeadentryTaxdeposit2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            rptTempQuery = rptTempQuery & " and finyear=" & gCurrentFinyear & " and CH_Qtr = " & gCurrentQuarter & " ) " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear)
                        End If
                    Else
                        ' Years before 2013 follow the same pattern on the unsuffixed tables:
                        ' empty the whole table, then insert either the full year or the current
                        ' quarter.
                        selFormula = "Delete from DDTransactionTempReport "
                        ClsDLDataManager.executequery(selFormula, True)
                        If gCurrentFormCode = "16/16AA" Then
                            ' Form 16/16AA before 2013 copies the full year's transactions for the
                            ' org, whatever their challan quarter.
                            rptTempQuery = " insert into DDTransactionTempReport select * from DeducteeTransactions Where Orgid='" & My.Settings.gCurrentOrgID & "' and finyear=" & gCurrentFinyear & " "
                            rptTempQuery = rptTempQuery & " and Challanid  in (Select Challanid from HeadentryTaxdeposit Where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            rptTempQuery = rptTempQuery & " and finyear=" & gCurrentFinyear & " ) " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear)
                        Else
                            ' The other pre-2013 non-quarterly codes copy only the current
                            ' quarter's challans.
                            rptTempQuery = " insert into DDTransactionTempReport select * from DeducteeTransactions Where Orgid='" & My.Settings.gCurrentOrgID & "' and finyear=" & gCurrentFinyear & " "
                            rptTempQuery = rptTempQuery & " and Challanid  in (Select Challanid from HeadentryTaxdeposit Where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            rptTempQuery = rptTempQuery & " and finyear=" & gCurrentFinyear & " and CH_Qtr = " & gCurrentQuarter & " ) " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear)
                        End If

                    End If
                    ' Fills the temp table for the non-quarterly codes.
                    ClsDLDataManager.executequery(rptTempQuery, True)
                End If

            End If
            ' Copies this statement's token number into extrafield for every authorised person of
            ' the org. The quarter is stored as "Q" plus the number, for example Q3. The subquery
            ' must yield at most one distinct non-empty token, or SQL Server rejects the UPDATE.
            ' With none, extrafield becomes NULL.
            ClsDLDataManager.executequery(String.Format("UPDATE OrgAuthorisedPersons SET extrafield=(SELECT DISTINCT TokenNo FROM PreviousTokenNo WHERE OrgId='{0}' AND Finyear={1} AND FormCode='{2}' AND [Quarter]='Q{3}' AND TokenNo<>'') WHERE OrgId='{4}'", My.Settings.gCurrentOrgID, gCurrentFinyear, gCurrentFormCode, gCurrentQuarter, My.Settings.gCurrentOrgID), True)
            ' sCondQuery lists deductees recorded in DeducteeActive for this org and year. The
            ' same table drives the NOT IN exclusion in the monthly pivot above.
            Dim sCondQuery As String = "SELECT DISTINCT DeduteeId FROM DeducteeActive " _
                & "WHERE Orgid='" & My.Settings.gCurrentOrgID & "' AND ActiveYear=" & gCurrentFinyear
            ' Ids in DeducteeActive for the year are collected, and blank ids are skipped.
            dt = ClsDLDataManager.getTable(sCondQuery)
            ' emplist starts empty, and each qualifying id is appended followed by a comma, so the
            ' last comma has to be trimmed afterwards.
            emplist = ""
            For Each drow As DataRow In dt.Rows
                ' A DBNull id gives an empty string through ToString, so null ids are skipped as
                ' well as blank ones. Only trailing spaces are ignored in the test, and the id is
                ' appended as read.
                If Not drow("DeduteeId").ToString.TrimEnd = "" Then
                    emplist &= drow("DeduteeId").ToString & ","
                End If
            Next
            If Not emplist.Trim = "" Then
                ' emplist becomes a Crystal string literal in double quotes: ids A1 and B2 give
                ' "A1,B2". With no inactive ids it becomes a literal holding only a comma. The
                ' value is passed unescaped as formula text to the exceptEmpId fields of the 24Q
                ' annexures.
                emplist = """" & emplist.TrimEnd(Convert.ToChar(",")) & """"
            Else
                emplist = ""","""
            End If
            ' One ReportDocument is shared by every branch below. The signing and export loops
            ' replace it with a new one per employee.
            rptdoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            reportpath = ""

            ' Frm is the report viewer form used by every viewer branch. Its crv1 control receives
            ' the prepared ReportDocument as its ReportSource.
            Dim Frm As New frmrptorganisation

            ' ODBC is configured before any report is loaded.
            ConfigureODBC()


            ' The check comes after the temp tables and token update above have already been
            ' written.
            If dgvAuthorised.Rows.Count <= 0 Then
                ShowMessage("No Authorized Person Available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim selauthper As String = ""
            ' selauthper holds whatever GetAuthorizedSelectedId returns for the grid selection. It
            ' is placed into formula fields and selection formulas as the authorised-person
            ' filter.
            selauthper = GetAuthorizedSelectedId()
            ' The PAN letter is built from a dataset, not the temp tables, and returns before any
            ' form-code branch.
            If FormType = "LetterToPayeePan" Then
                ' The PAN letter always uses IntematingPanLetter.rpt from the Reports folder under
                ' the startup path, whatever the year or form code.
                reportpath = Application.StartupPath & "\Reports\IntematingPanLetter.rpt"
                If Not File.Exists(reportpath) Then
                    ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim ds49O As New DataSet
                ' The new DataSet is replaced straight away by the one letterToPayeePan returns
                ' for the org code, the selected person and the employee list.
                ds49O = rp.letterToPayeePan(D_OrgCode, selauthper, empid)
                ' The XML schema of the dataset is rewritten on every run, into the XML folder
                ' under the startup path.
                ds49O.WriteXmlSchema(Application.StartupPath & "\XML\IntematingPanReport.xml")
                ' The layout is loaded before SetDataSource, so the dataset is bound to the tables
                ' of the loaded report.
                rptdoc.Load(reportpath)
                Frm.crv1.Refresh()
                rptdoc.SetDataSource(ds49O)
                ' Crystal string formulas are single-quoted, so embedded single quotes are
                ' doubled: O'Brien becomes 'O''Brien'.
                rptdoc.DataDefinition.FormulaFields.Item("Date").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                Frm.crv1.ShowGroupTreeButton = False
                Frm.crv1.ShowRefreshButton = False
                ' setReportConnection returns the report, and the returned reference replaces
                ' rptdoc before the viewer is given it.
                rptdoc = setReportConnection(rptdoc)
                Frm.crv1.ReportSource = rptdoc
                Frm.BringToFront()
                Frm.WindowState = FormWindowState.Maximized
                Frm.Text = "Pan"
                ' ShowDialog(Me) makes this form the owner. The handler resumes only after the
                ' viewer closes, and then it exits.
                Frm.ShowDialog(Me)
                Exit Sub
            End If
            ' Form 16/16AA builds certificates per employee through rp's temp_16_16AA helpers.
            ' Every path through this branch ends with Exit Sub, so the form-code branches below
            ' are never reached for this code.
            If gCurrentFormCode = "16/16AA" Then

                selauthper = ""
                ' selauthper is fetched again from the grid for this branch, replacing the value
                ' read before the PAN-letter test.
                selauthper = GetAuthorizedSelectedId()
                ' In the new format an amended certificate needs the provisional certificate
                ' number.
                If chknewformat.Checked Then
                    ' This check is made only in the new format. In the old format the provisional
                    ' certificate number box is not checked before a layout is chosen.
                    If cmbType.Text = "Amended" And Trim(txtamedmend.Text) = "" Then
                        getMessageBox("Provisional TDS Certificate No. is not avilable")
                        Exit Sub
                    End If
                Else
                    ' reportpath is cleared first, so a list type that matches neither Salary nor
                    ' Pension leaves it empty, apart from the folder prefix added later.
                    reportpath = ""
                    ' The Form 16 layout depends on the year, on Part B only (bRptPartB) and, from
                    ' 2021 or 2023, on the salary/pension list type.
                    If chkNew16.Checked Then
                        ' Case Is >= 2013 takes every year from 2013 on. Only earlier years reach
                        ' the Case Else at the bottom of this Select.
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                If bRptPartB Then
                                    ' starfile holds just the file name, and the Reports folder is
                                    ' prefixed once after the year Select.
                                    Dim starfile As String = ""
                                    Select Case gCurrentFinyear
                                        Case Is >= 2021
                                            ' A setting holding two double-quote characters counts
                                            ' as unset and is treated as Salary. Any value other
                                            ' than Salary or Pension leaves the file name empty,
                                            ' so the path points at the Reports folder and the
                                            ' existence check below rejects it.
                                            If My.Settings.ShowFrm16ListType = """""" Then My.Settings.ShowFrm16ListType = "Salary"
                                            If My.Settings.ShowFrm16ListType = "Salary" Then
                                                starfile = "NewForm16All2018.rpt"
                                            ElseIf My.Settings.ShowFrm16ListType = "Pension" Then
                                                starfile = "NewForm16All2021Pension.rpt"
                                            End If
                                        ' Select Case stops at the first match, so only 2018 to
                                        ' 2020 reach this case. 2021 and later were already taken
                                        ' by the list-type case above.
                                        Case Is >= 2018
                                            starfile = "NewForm16All2018.rpt"
                                        ' 2013 to 2017 share the 2013 Part B layout.
                                        Case 2013, 2014, 2015, 2016, 2017
                                            starfile = "NewForm16All2013.rpt"
                                        Case Else
                                            starfile = "NewForm16All_format2013.rpt"
                                    End Select
                                    reportpath = Application.StartupPath & "\Reports\" & starfile
                                Else
                                    ' Without Part B, 2023 and later use the 2023 salary layout,
                                    ' while 2021 and 2022 use the 2018 salary layout. Both ranges
                                    ' share the 2021 Pension layout.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2023
                                            If My.Settings.ShowFrm16ListType = """""" Then My.Settings.ShowFrm16ListType = "Salary"
                                            If My.Settings.ShowFrm16ListType = "Salary" Then
                                                reportpath = Application.StartupPath & "\Reports\NewForm16All2023.rpt"
                                            ElseIf My.Settings.ShowFrm16ListType = "Pension" Then
                                                reportpath = Application.StartupPath & "\Reports\NewForm16All2021Pension.rpt"
                                            End If
                                        Case Is >= 2021
                                            If My.Settings.ShowFrm16ListType = """""" Then My.Settings.ShowFrm16ListType = "Salary"
                                            If My.Settings.ShowFrm16ListType = "Salary" Then
                                                reportpath = Application.StartupPath & "\Reports\NewForm16All2018.rpt"
                                            ElseIf My.Settings.ShowFrm16ListType = "Pension" Then
                                                reportpath = Application.StartupPath & "\Reports\NewForm16All2021Pension.rpt"
                                            End If
                                        Case Is >= 2018
                                            reportpath = Application.StartupPath & "\Reports\NewForm16All2018.rpt"
                                        Case 2013, 2014, 2015, 2016, 2017
                                            reportpath = Application.StartupPath & "\Reports\NewForm16All2013.rpt"
                                        Case Else
                                            reportpath = Application.StartupPath & "\Reports\NewForm16All2013.rpt"
                                    End Select
                                End If

                            ' Years before 2013 choose between the 2013-format layout for Part B
                            ' and the older full layout.
                            Case Else
                                If bRptPartB Then
                                    reportpath = Application.StartupPath & "\Reports\NewForm16All_format2013.rpt"
                                Else
                                    reportpath = Application.StartupPath & "\Reports\NewForm16All.rpt"
                                End If
                        End Select
                    Else
                        ' Without the new Form 16 check box, the classic layout is used for every
                        ' year.
                        reportpath = Application.StartupPath & "\Reports\Form16All.rpt"
                    End If
                End If
                Dim OrgType As String = ""
                OrgType = ClsDLDataManager.GetScalarValue("Select Orgtype from OrganizationMaster where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' ")
                If Not File.Exists(reportpath) Then
                    ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' finyear and sAssmentyearWorksheet are shared fields set to the current year. The
                ' rp helper calls below receive finyear rather than gCurrentFinyear.
                finyear = gCurrentFinyear
                sAssmentyearWorksheet = gCurrentFinyear

                ' Splitting on ";" turns a trailing semicolon into a final empty id, which the
                ' loops below still process.
                Dim str As String() = empid.Split(";")
                If sButtonName = "Email" Then


                Else
                    ' Outside e-mail mode the temp table is created once here. E-mail runs create
                    ' it per employee inside the loops instead.
                    rp.creatTemp_16_16AA()
                End If


                ' In signing mode each employee's PDF is exported to DgSign1. DgSign is deleted
                ' first so no file from an earlier run is left there. The later e-mail step reads
                ' from DgSign, not DgSign1.
                If ShowMessage("Do you want to add Digital Signatue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    ' sDGempi is a shared field set to the same id list as str, before any export
                    ' runs.
                    sDGempi = empid.Split(";")
                    ' The folder is looked up under the application directory. Directory.Delete
                    ' with True removes the folder with all its files and subfolders.
                    If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath + "/DgSign") = True Then
                        Directory.Delete(My.Application.Info.DirectoryPath + "/DgSign", True)
                    End If
                    ' incr counts the successful exports and drives the progress bar value, so the
                    ' bar shows how many employees are done.
                    Dim incr As Integer = 0
                    PbarPdf.Minimum = 0
                    ' sDGempi comes from the same split as str, so the progress maximum equals the
                    ' employee count.
                    PbarPdf.Maximum = sDGempi.Length
                    PbarPdf.Visible = True
                    ' Each pass creates, fills, exports and drops the temp table for one employee.
                    ' That order must be kept, or one PDF would contain several employees or none.
                    For i = 0 To str.Length - 1

                        If sButtonName = "Email" Then

                        Else
                            ' Outside e-mail mode the temp table is created again on every pass.
                            ' It is dropped at the end of each pass, so every export holds one
                            ' employee's rows.
                            rp.creatTemp_16_16AA()
                        End If

                        ' A new ReportDocument is needed on every pass, because the previous pass
                        ' disposes its document after exporting.
                        rptdoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument


                        If sButtonName = "Email" Then
                            ' In e-mail mode the table is created here instead, after the new
                            ' document, so exactly one creation happens per pass in either mode.
                            rp.creatTemp_16_16AA()
                        End If

                        ' getTotalTaxpaid's result is turned into text. Only the exact string "0"
                        ' counts as zero, so a value such as "0.00" still goes through
                        ' CurrencyToWord.
                        Dim TotalTaxPaid As String = Convert.ToString(rp.getTotalTaxpaid(str(i).ToString, finyear, D_OrgCode))
                        Dim TotalTaxPaidWord As String
                        ' A total of exactly "0" gives the word Zero. Otherwise the word form has
                        ' its semicolons replaced by spaces.
                        If TotalTaxPaid = "0" Then TotalTaxPaidWord = "Zero" Else TotalTaxPaidWord = Replace(CurrencyToWord(TotalTaxPaid.ToString), ";", " ")
                        Dim formno As String
                        ' Salary above 150000 gives Form 16, and exactly 150000 or less gives
                        ' 16AA.
                        If rp.getSalary(str(i), finyear) > 150000 Then formno = "FORM NO. 16" Else formno = "FORM NO. 16AA"
                        ' Choosing None skips series numbering and leaves the certificate number
                        ' empty when the row is filled.
                        If cmbSeries.Text <> "None" Then
                            ' The certificate number is the series text, " 000" and (start + i).
                            ' Series A with start 5 gives "A 0007" for the third employee, and
                            ' start 12 gives "A 00012", because the zeros are fixed and not padded
                            ' to a width. CInt on an empty or non-numeric box throws, which the
                            ' outer handler reports. Val would yield 0 instead.
                            sSeries16 = Val(txtSeriesNo.Text) + i & ";" & D_OrgCode & ";" & cmbSeries.Text
                            ' UpdateSeries16 receives the same start + i number that is printed,
                            ' so the stored series and the certificate agree. For example, start 5
                            ' gives 7 for the third employee.
                            rp.UpdateSeries16(CInt(txtSeriesNo.Text) + i, D_OrgCode, cmbSeries.Text)
                            ' FillTemp_16_16AA writes this employee's row tagged 24Q, which the
                            ' record selection formula below matches. The tax-paid amount and its
                            ' words are passed as text.
                            rp.FillTemp_16_16AA(D_OrgCode, str(i), finyear, "24Q", TotalTaxPaid, TotalTaxPaidWord, formno, cmbSeries.Text + " 000" + CStr(Val(txtSeriesNo.Text) + i), rp.getDeductibleAmount(str(i), finyear, My.Settings.ShowFrm16ListType).ToString)
                        Else
                            ' A failure filling this employee's row is only shown. The loop goes
                            ' on and still exports the certificate.
                            Try
                                ' Without a series, the row is filled with an empty certificate
                                ' number. The rest of the arguments are the same as in the
                                ' numbered case.
                                rp.FillTemp_16_16AA(D_OrgCode, str(i), finyear, "24Q", TotalTaxPaid, TotalTaxPaidWord, formno, "", rp.getDeductibleAmount(str(i), finyear, My.Settings.ShowFrm16ListType).ToString)
                            Catch ex As Exception
                                ShowMessage(ex.Message)
                            End Try

                        End If


                        ' arrAuth splits the first cell of the selected grid row on "-".
                        ' dgvAuthorised must have a current row, or CurrentRow is Nothing and this
                        ' line throws into the outer handler.
                        Dim arrAuth() As String = dgvAuthorised.CurrentRow.Cells(0).Value.ToString.Split("-")

                        ' The layout is reloaded from disk on every pass into the new document.
                        rptdoc.Load(reportpath)
                        ' New_date takes the date box text as a single-quoted Crystal string, with
                        ' embedded quotes doubled.
                        rptdoc.DataDefinition.FormulaFields.Item("New_date").Text = "'" & Replace(txt24QDate.Text.ToString(), "'", "''") & "'"
                        ' selauthper is placed between quotes as it stands, so the selected id
                        ' must contain no single quote for the formula to parse.
                        rptdoc.DataDefinition.FormulaFields.Item("authper").Text = "'" & selauthper & "'"
                        ' Ack1 to Ack4 take the shared acknowledgement values AckNumber_1 to
                        ' AckNumber_4, each quoted as given.
                        rptdoc.DataDefinition.FormulaFields.Item("Ack1").Text = "'" & AckNumber_1 & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("Ack2").Text = "'" & AckNumber_2 & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("Ack3").Text = "'" & AckNumber_3 & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("Ack4").Text = "'" & AckNumber_4 & "'"
                        If chknewformat.Checked Then
                            rptdoc.DataDefinition.FormulaFields.Item("type").Text = "'" & cmbType.Text & "'"
                            rptdoc.DataDefinition.FormulaFields.Item("certificateNo").Text = "'" & Replace(txtamedmend.Text, "'", "''") & "'"
                        End If
                        ' Only temp rows tagged 24Q and the chosen authorised person are printed.
                        rptdoc.RecordSelectionFormula = "{temp_16_16AA.FormCode}='24Q' and {OrgAuthorisedPersons.PRId} = '" & selauthper & "'"

                        ' The ANNEXURE-B subreport filter is set only for the new Form 16 layouts,
                        ' chosen by the same check box that chose the layout.
                        If chkNew16.Checked = True Then
                            Select Case gCurrentFinyear
                                Case Is >= 2013
                                    ' The ANNEXURE-B subreport reads the challan table that
                                    ' matches the year, filtered by org and year.
                                    rptdoc.Subreports.Item("ANNEXURE-B").RecordSelectionFormula = "{HeadEntryTaxDeposit2013.formcode} = '24Q' and {HeadEntryTaxDeposit2013.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {HeadEntryTaxDeposit2013.finyear} = " & gCurrentFinyear & ""
                                Case Else
                                    rptdoc.Subreports.Item("ANNEXURE-B").RecordSelectionFormula = "{HeadEntryTaxDeposit.formcode} = '24Q' and {HeadEntryTaxDeposit.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {HeadEntryTaxDeposit.finyear} = " & gCurrentFinyear & ""
                            End Select
                        End If

                        ' With Part B only, four detail sections are hidden by name. Each name
                        ' must exist in the chosen .rpt, or Sections(...) throws.
                        If bRptPartB = True Then
                            rptdoc.ReportDefinition.Sections("DetailSection14").SectionFormat.EnableSuppress = True
                            rptdoc.ReportDefinition.Sections("DetailSection15").SectionFormat.EnableSuppress = True
                            rptdoc.ReportDefinition.Sections("DetailSection50").SectionFormat.EnableSuppress = True
                            rptdoc.ReportDefinition.Sections("DetailSection17").SectionFormat.EnableSuppress = True
                        End If
                        ' setReportConnection returns the report with its connection applied, and
                        ' that reference replaces rptdoc for the export.
                        rptdoc = setReportConnection(rptdoc)


                        ' Refresh makes the report read the temp rows just filled for this
                        ' employee instead of data cached from the last pass.
                        rptdoc.Refresh()
                        ' The 100 ms sleep blocks the UI thread between the two refresh calls
                        ' before the export.
                        System.Threading.Thread.Sleep(100)
                        ' itsfile is the startup folder, which is the root of the DgSign1 output
                        ' folder.
                        Dim itsfile As String = Application.StartupPath
                        ' CreateDir is called on every pass. DgSign1 is not deleted beforehand, so
                        ' earlier PDFs there remain unless a file of the same name replaces them.
                        CreateDir(itsfile & "\DgSign1")
                        Dim ExportPath As String
                        Dim ReportPath1 As String = ""

                        ReportPath1 = reportpath

                        rptdoc.Refresh()
                        Try

                            ExportPath = ""

                            ' The file name is the cleaned employee name, "_" and the PAN, for
                            ' example NAME_PAN.pdf. The e-mail loop rebuilds the same name under
                            ' DgSign, so both expressions must change together. Two employees with
                            ' the same cleaned name and PAN write to the same file.
                            ExportPath = itsfile & "\DgSign1\" & RemoveSpecialCharactersFile(GetDGEmployeeName(str(i).ToString)) & "_" & GetDGEmployeePan(str(i), sBranchidWorksheet) & ".pdf"

                            ' An old file of the same name is removed so the export always writes
                            ' afresh.
                            If File.Exists(ExportPath) Then
                                File.Delete(ExportPath)
                            End If

                            ' Fresh option objects are built on every pass. The disk destination
                            ' carries only the file name.
                            Dim __objExportOpts As New ExportOptions
                            Dim __diskOpts As New DiskFileDestinationOptions
                            Dim __rtfOpts As New PdfRtfWordFormatOptions

                            __diskOpts.DiskFileName = ExportPath
                            ' The export settings below go onto the report's own ExportOptions, so
                            ' the object created above is not the one exported with.
                            __objExportOpts = rptdoc.ExportOptions

                            With __objExportOpts
                                .ExportDestinationType = ExportDestinationType.DiskFile
                                .ExportFormatType = ExportFormatType.PortableDocFormat
                                .DestinationOptions = __diskOpts
                                .FormatOptions = __rtfOpts
                            End With

                            ' Export with these options writes the PDF to ExportPath.
                            rptdoc.Export(__objExportOpts)
                            ' The connection is closed after each employee's export.
                            conn.Close()

                            Cursor = Cursors.Default
                            ' The document is disposed after its export, which is why the next
                            ' pass creates a new one.
                            rptdoc.Dispose()
                            incr += 1
                            ' With n employees the bar reaches n after the last successful export.
                            PbarPdf.Value = incr
                        Catch ex As Exception
                            ' On the first export failure the bar is reset and hidden and the
                            ' handler ends without opening the signing dialog. PDFs already
                            ' written stay in DgSign1, and this pass's temp table is not dropped.
                            PbarPdf.Value = 0
                            PbarPdf.Visible = False
                            getErrorMsg()
                            Exit Sub
                        End Try

                        ' Dropping here lets the next employee's create and fill start from an
                        ' empty table.
                        rp.DropTemp_16_16AA()
                    Next

                    ' After the loop the bar is reset and hidden before the signing dialog opens.
                    PbarPdf.Value = 0
                    PbarPdf.Visible = False
                    ' SSelectAll is global, and the 12BA and 16ExemptDeduction viewer branches
                    ' read it to choose their all-employee filter.
                    SSelectAll = "For All Employees"
                    ' frmDigitalSignature is told which report it handles through sDG12BA_16, and
                    ' is shown modally owned by this form.
                    Dim FrmAuthr As New frmDigitalSignature
                    FrmAuthr.sDG12BA_16 = "Report 16"
                    FrmAuthr.BringToFront()
                    FrmAuthr.ShowDialog(Me)
                    ' Setting the variable to Nothing only drops this reference, after the modal
                    ' dialog has already closed.
                    FrmAuthr = Nothing

                    ' sDGCancel is read after the signing dialog closes. False closes this form
                    ' without e-mailing or printing.
                    If sDGCancel = False Then
                        Me.Close()
                        Exit Sub
                    End If
                    ' In e-mail mode the signed PDFs are mailed. Otherwise the print dialog for
                    ' signed files opens. Either way this form closes afterwards.
                    If sButtonName = "Email" Then
                        Dim DGemailID As String = ""

                        ' The ids are walked in the same order as the export loop, and the file
                        ' name is rebuilt with the same name-and-PAN expression.
                        For i = 0 To str.Length - 1

                            DGemailID = Application.StartupPath + "\DgSign\" & RemoveSpecialCharactersFile(GetDGEmployeeName(str(i).ToString)) & "_" & GetDGEmployeePan(str(i), sBranchidWorksheet) & ".pdf"

                            ' Each signed PDF is mailed to its employee by id.
                            ExportPDFDGSign_sendEMail(DGemailID, "Report 16/16AA", str(i))
                        Next
                        ' The confirmation is shown after every id has been passed to the sender.
                        ShowMessage("Email has been sent.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Me.Close()
                    Else
                        ' frmPrimtAllDG receives the report name through sReport12BA_16 and is
                        ' shown modally owned by this form.
                        Dim Frmprint As New frmPrimtAllDG
                        Frmprint.Text = "Report 16"
                        Frmprint.sReport12BA_16 = "Report 16"
                        Frmprint.BringToFront()
                        Frmprint.ShowDialog(Me)
                        Frmprint = Nothing
                        Me.Close()
                    End If

                    Exit Sub

                End If
                ' Bulk export leaves the PDFs in tmp16Pdf and opens that folder. A failure to open
                ' the folder is ignored.
                If ShowMessage("Do you want to export the pdf", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    ' exportRpttoPDF receives the layout path, the document, the selected person
                    ' and the year. Only a True result leads to opening the folder, while this
                    ' form closes in both cases.
                    If exportRpttoPDF(reportpath, rptdoc, selauthper, finyear) Then
                        If Directory.Exists(Application.StartupPath & "\tmp16Pdf") Then
                            Try
                                ' Process.Start with a folder path opens that folder in the shell.
                                Process.Start(Application.StartupPath & "\tmp16Pdf")
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    Me.Close()
                    Exit Sub
                End If
                ' In viewer mode this loop fills the temp table for every employee without
                ' dropping it. The single report loaded after the loop then shows them all. In
                ' e-mail mode each employee is loaded, mailed and dropped in turn.
                For i = 0 To str.Length - 1
                    ' A new document is created on every pass. In viewer mode only the one left
                    ' from the last pass is loaded after the loop.
                    rptdoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument


                    If sButtonName = "Email" Then
                        rp.creatTemp_16_16AA()
                    End If

                    Dim TotalTaxPaid As String = Convert.ToString(rp.getTotalTaxpaid(str(i).ToString, finyear, D_OrgCode))
                    Dim TotalTaxPaidWord As String
                    If TotalTaxPaid = "0" Then TotalTaxPaidWord = "Zero" Else TotalTaxPaidWord = Replace(CurrencyToWord(TotalTaxPaid.ToString), ";", " ")
                    Dim formno As String
                    ' The salary test is strict: 150000 gives FORM NO. 16AA and 150001 gives FORM
                    ' NO. 16.
                    If rp.getSalary(str(i), finyear) > 150000 Then formno = "FORM NO. 16" Else formno = "FORM NO. 16AA"
                    ' Series numbering works as in the signing loop, with start + i per employee
                    ' and the stored series updated as each row is filled.
                    If cmbSeries.Text <> "None" Then
                        sSeries16 = Val(txtSeriesNo.Text) + i & ";" & D_OrgCode & ";" & cmbSeries.Text
                        rp.UpdateSeries16(CInt(txtSeriesNo.Text) + i, D_OrgCode, cmbSeries.Text)
                        rp.FillTemp_16_16AA(D_OrgCode, str(i), finyear, "24Q", TotalTaxPaid, TotalTaxPaidWord, formno, cmbSeries.Text + " 000" + CStr(Val(txtSeriesNo.Text) + i), rp.getDeductibleAmount(str(i), finyear, My.Settings.ShowFrm16ListType).ToString)
                    Else
                        Try
                            rp.FillTemp_16_16AA(D_OrgCode, str(i), finyear, "24Q", TotalTaxPaid, TotalTaxPaidWord, formno, "", rp.getDeductibleAmount(str(i), finyear, My.Settings.ShowFrm16ListType).ToString)
                        Catch ex As Exception
                            ShowMessage(ex.Message)
                        End Try

                    End If

                    If sButtonName = "Email" Then
                        ' In e-mail mode each employee's report is loaded, exported to a numbered
                        ' PDF and sent before the temp table is dropped.
                        rptdoc.Load(reportpath)
                        rptdoc.Refresh()
                        rptdoc.DataDefinition.FormulaFields.Item("New_date").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("authper").Text = "'" & selauthper & "'"
                        ' Only the e-mail version sets place1, while the viewer and signing
                        ' versions set the Ack formulas instead.
                        rptdoc.DataDefinition.FormulaFields.Item("place1").Text = "'" & Replace(txt24QPlace.Text.ToString(), "'", "''") & "'"
                        If chknewformat.Checked Then
                            rptdoc.DataDefinition.FormulaFields.Item("type").Text = "'" & cmbType.Text & "'"
                            rptdoc.DataDefinition.FormulaFields.Item("certificateNo").Text = "'" & Replace(txtamedmend.Text, "'", "''") & "'"
                        End If
                        ' The same 24Q and person filter as the viewer is applied to each mailed
                        ' certificate.
                        rptdoc.RecordSelectionFormula = "{temp_16_16AA.FormCode}='24Q' and {OrgAuthorisedPersons.PRId} = '" & selauthper & "'"
                        If chkNew16.Checked = True Then
                            Select Case gCurrentFinyear
                                Case Is >= 2013
                                    rptdoc.Subreports.Item("ANNEXURE-B").RecordSelectionFormula = "{HeadEntryTaxDeposit2013.formcode} = '24Q' and {HeadEntryTaxDeposit2013.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {HeadEntryTaxDeposit2013.finyear} = " & gCurrentFinyear & ""
                                Case Else
                                    rptdoc.Subreports.Item("ANNEXURE-B").RecordSelectionFormula = "{HeadEntryTaxDeposit.formcode} = '24Q' and {HeadEntryTaxDeposit.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {HeadEntryTaxDeposit.finyear} = " & gCurrentFinyear & ""
                            End Select
                        End If
                        If bRptPartB = True Then
                            rptdoc.ReportDefinition.Sections("DetailSection14").SectionFormat.EnableSuppress = True
                            rptdoc.ReportDefinition.Sections("DetailSection15").SectionFormat.EnableSuppress = True
                            rptdoc.ReportDefinition.Sections("DetailSection50").SectionFormat.EnableSuppress = True
                            rptdoc.ReportDefinition.Sections("DetailSection17").SectionFormat.EnableSuppress = True
                        End If
                        ' The index in the file name keeps each employee's temporary PDF separate.
                        ExportPDF_sendEMail(Application.StartupPath + "/crystalExportForm16_16AA" + CStr(i) + ".pdf", "Report 16/16AA", rptdoc, str(i))

                        ' Dropping after each mail stops the next employee's PDF from including
                        ' this employee's rows.
                        rp.DropTemp_16_16AA()
                    End If
                Next
                ' E-mail mode disposes this form rather than closing it, and no viewer appears.
                If sButtonName = "Email" Then

                    Me.Dispose()
                    Exit Sub
                End If
                ' The viewer loads the report once, after every employee's rows are in the temp
                ' table.
                Dim arr() As String = dgvAuthorised.CurrentRow.Cells(0).Value.ToString.Split("-")
                ' The document left from the last loop pass is loaded once for the combined viewer
                ' report.
                rptdoc.Load(reportpath)
                rptdoc.DataDefinition.FormulaFields.Item("New_date").Text = "'" & Replace(txt24QDate.Text.ToString(), "'", "''") & "'"
                rptdoc.DataDefinition.FormulaFields.Item("authper").Text = "'" & selauthper & "'"
                rptdoc.DataDefinition.FormulaFields.Item("Ack1").Text = "'" & AckNumber_1 & "'"
                rptdoc.DataDefinition.FormulaFields.Item("Ack2").Text = "'" & AckNumber_2 & "'"
                rptdoc.DataDefinition.FormulaFields.Item("Ack3").Text = "'" & AckNumber_3 & "'"
                rptdoc.DataDefinition.FormulaFields.Item("Ack4").Text = "'" & AckNumber_4 & "'"
                If chknewformat.Checked Then
                    rptdoc.DataDefinition.FormulaFields.Item("type").Text = "'" & cmbType.Text & "'"
                    rptdoc.DataDefinition.FormulaFields.Item("certificateNo").Text = "'" & Replace(txtamedmend.Text, "'", "''") & "'"
                End If
                ' Only temp rows tagged 24Q that join the selected authorised person are shown.
                rptdoc.RecordSelectionFormula = "{temp_16_16AA.FormCode}='24Q' and {OrgAuthorisedPersons.PRId} = '" & selauthper & "'"
                If chkNew16.Checked = True Then
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            rptdoc.Subreports.Item("ANNEXURE-B").RecordSelectionFormula = "{HeadEntryTaxDeposit2013.formcode} = '24Q' and {HeadEntryTaxDeposit2013.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {HeadEntryTaxDeposit2013.finyear} = " & gCurrentFinyear & ""
                        Case Else
                            rptdoc.Subreports.Item("ANNEXURE-B").RecordSelectionFormula = "{HeadEntryTaxDeposit.formcode} = '24Q' and {HeadEntryTaxDeposit.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {HeadEntryTaxDeposit.finyear} = " & gCurrentFinyear & ""
                    End Select
                End If
                If bRptPartB = True Then
                    rptdoc.ReportDefinition.Sections("DetailSection14").SectionFormat.EnableSuppress = True
                    rptdoc.ReportDefinition.Sections("DetailSection15").SectionFormat.EnableSuppress = True
                    rptdoc.ReportDefinition.Sections("DetailSection50").SectionFormat.EnableSuppress = True
                    rptdoc.ReportDefinition.Sections("DetailSection17").SectionFormat.EnableSuppress = True
                End If
                ' Here Refresh comes before setReportConnection, which is the reverse of the order
                ' in the signing loop.
                rptdoc.Refresh()
                rptdoc = setReportConnection(rptdoc)
                Frm.crv1.Refresh()
                System.Threading.Thread.Sleep(100)
                ' The viewer gets the connected document returned by setReportConnection.
                Frm.crv1.ReportSource = rptdoc
                Frm.crv1.ShowGroupTreeButton = True
                Frm.crv1.ShowGroupTree()
                Frm.crv1.ShowCloseButton = True
                ' The fixed dialog border and maximised state make the viewer fill the screen as a
                ' modal dialog.
                Frm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
                Frm.BringToFront()
                Frm.WindowState = FormWindowState.Maximized
                Frm.Text = "Report 16/16AA"
                Frm.crv1.ShowGroupTreeButton = True
                Frm.ShowDialog(Me)
                ' After the modal viewer closes, this form is disposed and the handler ends.
                Me.Dispose()
                Exit Sub
            End If
            ' 26Q, 27EQ, 27Q and 24Q follow the same shape: check the revision number, choose the
            ' .rpt by year, load it, set the subreport formulas, then mail or view, and finally
            ' close this form.
            If gCurrentFormCode.ToString = "26Q" Then
                selauthper = ""
                selauthper = GetAuthorizedSelectedId()
                ' A revised statement ("Yes") needs the provisional receipt number of the
                ' original.
                If cmbType.Text = "Yes" And Trim(txtamedmend.Text) = "" Then
                    getMessageBox("Privisional Receipt No. of Orignal Statement is not avilable")
                    Exit Sub
                Else
                    ' Years are tested newest first: 2026 and later, then 2023 to 2025, then 2013
                    ' to 2022, then everything earlier.
                    If gCurrentFinyear >= 2026 Then
                        reportpath = Application.StartupPath + "/Reports/CrReport26Q2026.rpt"
                    Else
                        If gCurrentFinyear >= 2023 Then
                            reportpath = Application.StartupPath + "/Reports/CrReport26Q2023.rpt"
                        Else
                            If gCurrentFinyear >= 2013 Then
                                reportpath = Application.StartupPath + "/Reports/CrReport26Q2013.rpt"
                            Else
                                reportpath = Application.StartupPath + "/Reports/CrReport26Q.rpt"
                            End If
                        End If
                    End If
                    ' A missing layout stops the handler with a message. The temp tables and the
                    ' token written above stay as they are.
                    If Not File.Exists(reportpath) Then
                        ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    ' Subreport formula fields can only be set after the main report is loaded, so
                    ' every assignment below depends on this Load.
                    rptdoc.Load(reportpath)
                    Frm.crv1.Refresh()
                    ' Quarter names map to 1-4. Unmatched text leaves 0.
                    Dim intqtr As Integer = 0
                    If cmbquater.Text = "Quarter1" Then

                        intqtr = 1
                    ElseIf cmbquater.Text = "Quarter2" Then
                        intqtr = 2

                    ElseIf cmbquater.Text = "Quarter3" Then
                        intqtr = 3
                    ElseIf cmbquater.Text = "Quarter4" Then
                        intqtr = 4
                    End If
                    ' The financial year is passed as text, 2024 becoming "2024", for each
                    ' Ass_year formula.
                    Dim OnlyFirstYear As String = CStr(gCurrentFinyear)
                    ' Only the 2026 layouts have a Declaration subreport. Subreports.Item throws
                    ' for a name the loaded .rpt lacks, so each year test must match the report
                    ' chosen above.
                    If gCurrentFinyear >= 2026 Then


                        ' The Declaration subreport receives the same identity set as the challan
                        ' subreport: year, quarter, section code, date, place, person id, org id
                        ' and the three signatory fields.
                        rptdoc.Subreports.Item("Declaration.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                        ' intqtr is quoted as text, so Quarter3 gives '3' and an unmatched quarter
                        ' gives '0'.
                        rptdoc.Subreports.Item("Declaration.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr & "'"
                        rptdoc.Subreports.Item("Declaration.rpt").DataDefinition.FormulaFields.Item("Section_code").Text = "'26Q'"
                        rptdoc.Subreports.Item("Declaration.rpt").DataDefinition.FormulaFields.Item("date_").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                        rptdoc.Subreports.Item("Declaration.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                        rptdoc.Subreports.Item("Declaration.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                        rptdoc.Subreports.Item("Declaration.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                        ' Grid cells 2, 1 and 3 of the current row give the responsible person,
                        ' the signatory name and the designation. Each is upper-cased and has its
                        ' quotes doubled, so abc'd becomes 'ABC''D'.
                        rptdoc.Subreports.Item("Declaration.rpt").DataDefinition.FormulaFields.Item("ResponsPersion").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(2).Value.ToString()).Replace("'", "''") & "'"
                        rptdoc.Subreports.Item("Declaration.rpt").DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(1).Value.ToString()).Replace("'", "''") & "'"
                        rptdoc.Subreports.Item("Declaration.rpt").DataDefinition.FormulaFields.Item("PrDesignation").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(3).Value.ToString()).Replace("'", "''") & "'"
                    End If
                    ' The challan subreport is filled for every 26Q layout year.
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Section_code").Text = "'26Q'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("date_").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                    ' The 26Q Annexure II part subreports exist only in the 2023-and-later
                    ' layouts.
                    If gCurrentFinyear >= 2023 Then
                        ' Each of the four Annexure II parts receives only the org id and the
                        ' year.
                        rptdoc.Subreports.Item("rpt26QAnnexureIIP1.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                        rptdoc.Subreports.Item("rpt26QAnnexureIIP1.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"

                        rptdoc.Subreports.Item("rpt26QAnnexureIIP2.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                        rptdoc.Subreports.Item("rpt26QAnnexureIIP2.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"

                        rptdoc.Subreports.Item("rpt26QAnnexureIIP3.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                        rptdoc.Subreports.Item("rpt26QAnnexureIIP3.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"

                        rptdoc.Subreports.Item("rpt26QAnnexureIIP4.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                        rptdoc.Subreports.Item("rpt26QAnnexureIIP4.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"

                    End If
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("ResponsPersion").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(2).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(1).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("PrDesignation").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(3).Value.ToString()).Replace("'", "''") & "'"

                    ' StrType holds the type text printed on the statement's first page.
                    Dim StrType As String = String.Empty
                    ' "No" prints as a blank type. Any other choice prints as selected.
                    ' SelectedItem must be set or ToString throws.
                    If cmbType.SelectedItem.ToString = "No" Then
                        StrType = ""
                    Else
                        StrType = cmbType.SelectedItem.ToString
                    End If
                    ' CrReport26QFirst shows the statement type and the provisional receipt number
                    ' typed in txtamedmend.
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("type").Text = "'" & StrType & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("certificateNo").Text = "'" & Replace(txtamedmend.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("_date").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("_place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                    ' The annexure gets the quarter after the selected one, wrapping 4 to 1: Q1
                    ' gives 2, Q3 gives 4, Q4 gives 1. An unmatched quarter (0) gives 1. 27Q does
                    ' the same, while 27EQ and 24Q pass the selected quarter unchanged.
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & IIf(intqtr = 4, 1, intqtr + 1).ToString() & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Section_code").Text = "'26Q'"
                    ' GetOrgNameandTanNo sets the shared OrgName and TanNo that the next two lines
                    ' read, so it must run before them.
                    Call GetOrgNameandTanNo(D_OrgCode)
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("OrgName").Text = "'" & OrgName.Replace("'", "''") & "'"
                    ' TanNo is placed between quotes as it stands, while OrgName above has its
                    ' quotes doubled.
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("TanNo").Text = "'" & TanNo & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("ResponsPersion").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(2).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(1).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("PrDesignation").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(3).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    ' E-mail mode hands the document to ExportPDF_sendEMail with a fixed file name
                    ' under the startup folder. Otherwise the viewer shows it.
                    If sButtonName = "Email" Then
                        ExportPDF_sendEMail(Application.StartupPath + "/crystalExport26Q.pdf", "Report 26Q", rptdoc)
                    Else
                        Frm.crv1.ShowGroupTreeButton = False
                        Frm.crv1.ShowRefreshButton = False
                        ' Only the viewer path calls setReportConnection here. The e-mail path
                        ' passes the document as loaded.
                        rptdoc = setReportConnection(rptdoc)
                        Frm.crv1.ReportSource = rptdoc
                        Frm.BringToFront()
                        Frm.WindowState = FormWindowState.Maximized
                        Frm.Text = "Report 26Q"
                        Frm.ShowDialog(Me)
                    End If
                    ' This form closes after either path.
                    Me.Close()
                End If
            ElseIf gCurrentFormCode.ToString = "27EQ" Then
                selauthper = ""
                selauthper = GetAuthorizedSelectedId()
                If cmbType.Text = "Yes" And Trim(txtamedmend.Text) = "" Then
                    getMessageBox("Privisional Receipt No. of Orignal Statement is not avilable")
                    Exit Sub
                Else
                    ' 27EQ uses the same year thresholds as 26Q, with form27EQ file names.
                    If gCurrentFinyear >= 2026 Then
                        reportpath = Application.StartupPath + "/Reports/form27EQ2026.rpt"
                    Else
                        If gCurrentFinyear >= 2023 Then
                            reportpath = Application.StartupPath + "/Reports/form27EQ2023.rpt"
                        Else
                            If gCurrentFinyear >= 2013 Then
                                reportpath = Application.StartupPath + "/Reports/form27EQ2013.rpt"
                            Else
                                reportpath = Application.StartupPath + "/Reports/form27EQ.rpt"
                            End If
                        End If
                    End If
                    If Not File.Exists(reportpath) Then
                        ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    rptdoc.Load(reportpath)
                    Frm.crv1.Refresh()
                    ' The quarter mapping is the same as in 26Q: Quarter1 to Quarter4 give 1 to 4,
                    ' and anything else gives 0.
                    Dim intqtr As Integer = 0
                    If cmbquater.Text = "Quarter1" Then

                        intqtr = 1
                    ElseIf cmbquater.Text = "Quarter2" Then
                        intqtr = 2

                    ElseIf cmbquater.Text = "Quarter3" Then
                        intqtr = 3
                    ElseIf cmbquater.Text = "Quarter4" Then
                        intqtr = 4
                    End If
                    Dim OnlyFirstYear As String = CStr(gCurrentFinyear)
                    ' The CInt round trip yields the same digits as OnlyFirstYear.
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & CInt(OnlyFirstYear).ToString & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr & "'"
                    ' The shared challan subreport is told it is printing 27EQ through
                    ' Section_code.
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Section_code").Text = "'27EQ'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("date_").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"

                    Dim StrType As String = String.Empty
                    ' As in 26Q, "No" prints as a blank type, and a missing SelectedItem throws
                    ' into the outer handler.
                    If cmbType.SelectedItem.ToString = "No" Then
                        StrType = ""
                    Else
                        StrType = cmbType.SelectedItem.ToString
                    End If
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("type").Text = "'" & StrType & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("certificateNo").Text = "'" & Replace(txtamedmend.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("ResponsPersion").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(2).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(1).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("PrDesignation").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(3).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("_date").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("_place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & CInt(OnlyFirstYear).ToString & "'"
                    ' Unlike 26Q and 27Q, the 27EQ annexure receives the selected quarter itself.
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Section_code").Text = "'27EQ'"
                    ' OrgName and TanNo are reloaded for this org before the annexure uses them.
                    Call GetOrgNameandTanNo(D_OrgCode)
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("OrgName").Text = "'" & OrgName.Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("TanNo").Text = "'" & TanNo & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("ResponsPersion").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(2).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(1).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("PrDesignation").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(3).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    ' The 27EQ PDF name differs from the other statements, so each statement's
                    ' mail attachment has its own file.
                    If sButtonName = "Email" Then
                        ExportPDF_sendEMail(Application.StartupPath + "/crystalExport27EQ.pdf", "Report 27EQ", rptdoc)
                    Else
                        Frm.crv1.ShowGroupTreeButton = False
                        Frm.crv1.ShowRefreshButton = False
                        rptdoc = setReportConnection(rptdoc)
                        Frm.crv1.ReportSource = rptdoc
                        Frm.BringToFront()
                        Frm.WindowState = FormWindowState.Maximized
                        Frm.Text = "Report 27EQ"
                        Frm.ShowDialog(Me)
                    End If
                    Me.Close()
                End If
            ElseIf gCurrentFormCode.ToString = "27Q" Then
                selauthper = ""
                selauthper = GetAuthorizedSelectedId()
                If cmbType.Text = "Yes" And Trim(txtamedmend.Text) = "" Then
                    getMessageBox("Privisional Receipt No. of Orignal Statement is not avilable")
                    Exit Sub
                Else
                    ' 27Q uses the same thresholds, with CrReport27Q file names.
                    If gCurrentFinyear >= 2026 Then
                        reportpath = Application.StartupPath + "/Reports/CrReport27Q2026.rpt"
                    Else
                        If gCurrentFinyear >= 2023 Then
                            reportpath = Application.StartupPath + "/Reports/CrReport27Q2023.rpt"
                        Else
                            If gCurrentFinyear >= 2013 Then
                                reportpath = Application.StartupPath + "/Reports/CrReport27Q2013.rpt"
                            Else
                                reportpath = Application.StartupPath + "/Reports/CrReport27Q.rpt"
                            End If
                        End If
                    End If

                    If Not File.Exists(reportpath) Then
                        ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    rptdoc.Load(reportpath)
                    Frm.crv1.Refresh()
                    Dim intqtr As Integer = 0
                    If cmbquater.Text = "Quarter1" Then

                        intqtr = 1
                    ElseIf cmbquater.Text = "Quarter2" Then
                        intqtr = 2

                    ElseIf cmbquater.Text = "Quarter3" Then
                        intqtr = 3
                    ElseIf cmbquater.Text = "Quarter4" Then
                        intqtr = 4
                    End If
                    Dim OnlyFirstYear As String = CStr(gCurrentFinyear)
                    ' The 27Q challan subreport receives the year and quarter as quoted text, like
                    ' 26Q.
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Section_code").Text = "'27Q'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("date_").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"

                    Dim StrType As String = String.Empty
                    If cmbType.SelectedItem.ToString = "No" Then
                        StrType = ""
                    Else
                        StrType = cmbType.SelectedItem.ToString
                    End If
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("type").Text = "'" & StrType & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("certificateNo").Text = "'" & Replace(txtamedmend.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("ResponsPersion").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(2).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(1).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("PrDesignation").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(3).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("_date").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("_place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & IIf(intqtr = 4, 1, intqtr + 1).ToString() & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Section_code").Text = "'27Q'"
                    Call GetOrgNameandTanNo(D_OrgCode)
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("OrgName").Text = "'" & OrgName.Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("TanNo").Text = "'" & TanNo & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("ResponsPersion").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(2).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(1).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("PrDesignation").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(3).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    ' AnnexureII1 and AnnexureII2 are present only in the 2023-and-later 27Q
                    ' layouts.
                    If gCurrentFinyear >= 2023 Then
                        rptdoc.Subreports.Item("AnnexureII1.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                        rptdoc.Subreports.Item("AnnexureII1.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                        rptdoc.Subreports.Item("AnnexureII2.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                        rptdoc.Subreports.Item("AnnexureII2.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                    End If
                    ' E-mail or viewer, as in 26Q. This form then closes.
                    If sButtonName = "Email" Then
                        ExportPDF_sendEMail(Application.StartupPath + "/crystalExport27Q.pdf", "Report 27Q", rptdoc)
                    Else
                        Frm.crv1.ShowGroupTreeButton = False
                        Frm.crv1.ShowRefreshButton = False
                        rptdoc = setReportConnection(rptdoc)
                        Frm.crv1.ReportSource = rptdoc
                        Frm.BringToFront()
                        Frm.WindowState = FormWindowState.Maximized
                        Frm.Text = "Report 27Q"
                        Frm.ShowDialog(Me)
                    End If
                    Me.Close()
                End If
            ElseIf gCurrentFormCode.ToString = "24Q" Then
                selauthper = ""
                selauthper = GetAuthorizedSelectedId()
                If cmbType.Text = "Yes" And Trim(txtamedmend.Text) = "" Then
                    getMessageBox("Provisional Receipt No. of Orignal Statement is not available")
                    Exit Sub
                Else
                    ' Cases are tried top-down, so thresholds must stay in descending order. 2025
                    ' matches ">= 2024" before ">= 2023", and years below 2013 fall to the oldest
                    ' layout.
                    Select Case gCurrentFinyear
                        ' 2026 and later use the 2026 layout. Because the cases are tried
                        ' top-down, each later case covers the years down to its own threshold.
                        Case Is >= 2026
                            reportpath = Application.StartupPath + "/Reports/CrReport24Q2026.rpt"
                        Case Is >= 2024
                            reportpath = Application.StartupPath + "/Reports/CrReport24Q2024.rpt"
                        Case Is >= 2023
                            reportpath = Application.StartupPath + "/Reports/CrReport24Q2023.rpt"
                        Case Is >= 2021
                            reportpath = Application.StartupPath + "/Reports/CrReport24Q2021.rpt"
                        Case Is >= 2018
                            reportpath = Application.StartupPath + "/Reports/CrReport24Q2018.rpt"
                        ' Listing 2013 to 2017 means only those years reach the 2013 layout.
                        ' Everything below 2013 goes to Case Else.
                        Case 2013, 2014, 2015, 2016, 2017
                            reportpath = Application.StartupPath + "/Reports/CrReport24Q2013.rpt"
                        Case Else
                            reportpath = Application.StartupPath + "/Reports/CrReport24Q.rpt"
                    End Select
                    If Not File.Exists(reportpath) Then
                        ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    rptdoc.Load(reportpath)
                    Frm.crv1.Refresh()
                    Dim intqtr As Integer = 0
                    If cmbquater.Text = "Quarter1" Then

                        intqtr = 1
                    ElseIf cmbquater.Text = "Quarter2" Then
                        intqtr = 2

                    ElseIf cmbquater.Text = "Quarter3" Then
                        intqtr = 3
                    ElseIf cmbquater.Text = "Quarter4" Then
                        intqtr = 4
                    End If
                    Dim OnlyFirstYear As String = CStr(gCurrentFinyear)
                    Dim Designation As String = ""
                    Dim FullName As String = ""
                    ' The reader returned by getAuthorzedPersonInfo supplies the signatory's full
                    ' name and designation for the annexure formulas.
                    Dim authReader As OleDb.OleDbDataReader
                    ' If the reader returns several rows, the last one supplies FullName and
                    ' Designation.
                    authReader = rp.getAuthorzedPersonInfo(dgvAuthorised.CurrentRow.Cells(0).Value.ToString)
                    ' NameSignatory and PRDesignation are read from each row the reader returns.
                    While authReader.Read


                        FullName = authReader("NameSignatory").ToString

                        Designation = authReader("PRDesignation").ToString

                    End While
                    ' The reader is closed as soon as reading ends, before any formula is set.
                    authReader.Close()
                    ' The exceptEmpId fields exist only in the 2023-and-later 24Q layouts. They
                    ' hide employees marked in DeducteeActive for the year.
                    If gCurrentFinyear >= 2023 Then

                        ' emplist is already complete formula text, so it is assigned without
                        ' adding quotes.
                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("exceptEmpId").Text = emplist
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart.rpt").DataDefinition.FormulaFields.Item("exceptEmpId").Text = emplist
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart2.rpt").DataDefinition.FormulaFields.Item("exceptEmpId").Text = emplist
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart3.rpt").DataDefinition.FormulaFields.Item("exceptEmpId").Text = emplist
                        rptdoc.Subreports.Item("rptForm24QAnnexureIII.rpt").DataDefinition.FormulaFields.Item("exceptEmpId").Text = emplist
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIIPart.rpt").DataDefinition.FormulaFields.Item("exceptEmpId").Text = emplist
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIIPart2.rpt").DataDefinition.FormulaFields.Item("exceptEmpId").Text = emplist

                    End If
                    ' The challan subreport receives the selected quarter, so Quarter2 gives '2'.
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear.ToString & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr.ToString & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Section_code").Text = "'24Q'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("date_").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                    Dim StrType As String = String.Empty
                    ' "No" becomes a blank type, as in the other statements.
                    If cmbType.SelectedItem.ToString = "No" Then
                        StrType = ""
                    Else
                        StrType = cmbType.SelectedItem.ToString
                    End If
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("type").Text = "'" & StrType & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("certificateNo").Text = "'" & Replace(txtamedmend.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("_date").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("_place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                    ' tmparr holds D_OrgCode split on "-". The formulas below still use the whole
                    ' D_OrgCode.
                    Dim tmparr() As String = D_OrgCode.Split("-")
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr & "'"

                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Quarter").Text = "'" & intqtr & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Ass_year").Text = "'" & OnlyFirstYear & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("ResponsPersion").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(2).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(1).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("PrDesignation").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(3).Value.ToString()).Replace("'", "''") & "'"
                    ' OrgName and TanNo are loaded just before the annexure formulas that read
                    ' them.
                    Call GetOrgNameandTanNo(D_OrgCode)
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("OrgName").Text = "'" & OrgName.Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("TanNo").Text = "'" & TanNo & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("ResponsPersion").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(2).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(1).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("PrDesignation").Text = "'" & UCase(dgvAuthorised.CurrentRow.Cells(3).Value.ToString()).Replace("'", "''") & "'"
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"
                    ' The person id goes to the first page, the challan subreport and the
                    ' annexure, so all three pick the same signatory.
                    rptdoc.Subreports.Item("CrReport26QFirst.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    rptdoc.Subreports.Item("rpt26QAnnexure.rpt").DataDefinition.FormulaFields.Item("Auth_org_id0").Text = "'" & selauthper & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode.ToString & "'"
                    ' The Annexure III subreports are set only from 2021, and the extra Annexure
                    ' II parts only from 2018. These ranges follow the layouts chosen by year
                    ' above.
                    If gCurrentFinyear >= 2021 Then
                        tmparr = D_OrgCode.Split("-")
                        ' Annexure III and its part 2 receive the year, org, designation, place
                        ' and full name. The first Annexure III part receives only the org and
                        ' year.
                        rptdoc.Subreports.Item("rptForm24QAnnexureIII.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIII.rpt").DataDefinition.FormulaFields.Item("finyear").Text = "'" & OnlyFirstYear & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIII.rpt").DataDefinition.FormulaFields.Item("Designation").Text = "'" & Designation.Replace("'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIII.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIII.rpt").DataDefinition.FormulaFields.Item("FullName").Text = "'" & FullName.Replace("'", "''") & "'"

                        tmparr = D_OrgCode.Split("-")
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIIPart.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIIPart.rpt").DataDefinition.FormulaFields.Item("finyear").Text = "'" & OnlyFirstYear & "'"

                        rptdoc.Subreports.Item("rptForm24QAnnexureIIIPart2.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIIPart2.rpt").DataDefinition.FormulaFields.Item("finyear").Text = "'" & OnlyFirstYear & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIIPart2.rpt").DataDefinition.FormulaFields.Item("Designation").Text = "'" & Designation.Replace("'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIIPart2.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIIPart2.rpt").DataDefinition.FormulaFields.Item("FullName").Text = "'" & FullName.Replace("'", "''") & "'"

                    End If
                    If gCurrentFinyear >= 2018 Then
                        tmparr = D_OrgCode.Split("-")
                        ' From 2018, Annexure II and its part 3 get the signatory details, while
                        ' parts 1 and 2 get only the org and year.
                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"

                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("finyear").Text = "'" & OnlyFirstYear & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("Designation").Text = "'" & Designation.Replace("'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("FullName").Text = "'" & FullName.Replace("'", "''") & "'"

                        tmparr = D_OrgCode.Split("-")
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart.rpt").DataDefinition.FormulaFields.Item("finyear").Text = "'" & OnlyFirstYear & "'"


                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart2.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart2.rpt").DataDefinition.FormulaFields.Item("finyear").Text = "'" & OnlyFirstYear & "'"

                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart3.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart3.rpt").DataDefinition.FormulaFields.Item("finyear").Text = "'" & OnlyFirstYear & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart3.rpt").DataDefinition.FormulaFields.Item("Designation").Text = "'" & Designation.Replace("'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart3.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart3.rpt").DataDefinition.FormulaFields.Item("FullName").Text = "'" & FullName.Replace("'", "''") & "'"
                    Else
                        ' Before 2018 only Annexure II and its first part are set, each with the
                        ' year, designation, place, full name and org.
                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("finyear").Text = "'" & OnlyFirstYear & "'"

                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("Designation").Text = "'" & Designation.Replace("'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("FullName").Text = "'" & FullName.Replace("'", "''") & "'"
                        tmparr = D_OrgCode.Split("-")
                        rptdoc.Subreports.Item("rptForm24QAnnexureII.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"

                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart.rpt").DataDefinition.FormulaFields.Item("finyear").Text = "'" & OnlyFirstYear & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart.rpt").DataDefinition.FormulaFields.Item("Designation").Text = "'" & Designation.Replace("'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart.rpt").DataDefinition.FormulaFields.Item("place").Text = "'" & Replace(txt24QPlace.Text, "'", "''") & "'"
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart.rpt").DataDefinition.FormulaFields.Item("FullName").Text = "'" & FullName.Replace("'", "''") & "'"
                        tmparr = D_OrgCode.Split("-")
                        rptdoc.Subreports.Item("rptForm24QAnnexureIIPart.rpt").DataDefinition.FormulaFields.Item("org_id0").Text = "'" & D_OrgCode & "'"
                    End If
                    ' The main 24Q report always receives quarter 4, whatever quarter was
                    ' selected. The per-quarter values go to the subreports above.
                    rptdoc.DataDefinition.FormulaFields.Item("Quarter").Text = "'" & 4 & "'"
                    ' Clearing the selection formula lets the main 24Q report read all rows.
                    rptdoc.RecordSelectionFormula = ""
                    ' 24Q mails or views the same way as the other statements.
                    If sButtonName = "Email" Then
                        ExportPDF_sendEMail(Application.StartupPath + "/crystalExport24Q.pdf", "Report 24Q", rptdoc)
                    Else
                        Frm.crv1.ShowGroupTreeButton = False
                        Frm.crv1.ShowRefreshButton = False
                        rptdoc = setReportConnection(rptdoc)
                        Frm.crv1.ReportSource = rptdoc
                        Frm.BringToFront()
                        Frm.WindowState = FormWindowState.Maximized
                        Frm.Text = "Report 24Q"
                        Frm.ShowDialog(Me)
                    End If
                    ' This form closes after the 24Q report is mailed or viewed.
                    Me.Close()
                End If
            End If
            ' Single opens one certificate unless an amended one lacks its number. All opens the
            ' recipient list with the type reset to original.
            If gCurrentFormCode = "16A" Then

                ' menuitemvalue on frmAnnualQuarterReturns tells whether one certificate or all
                ' recipients were requested.
                If frmAnnualQuarterReturns.menuitemvalue = "Single" Then
                    ' Errors while showing Form16A are caught by this inner Try and ignored, so
                    ' the outer handler never sees them.
                    Try
                        If Not (cmbType.Text = "Amended" And Trim(txtamedmend.Text) = "") Then
                            ' Form16A is sent back and hidden before ShowDialog, which shows it
                            ' again modally with this form as its owner.
                            Form16A.SendToBack()
                            Form16A.Hide()
                            Form16A.ShowDialog(Me)
                            ' This form is hidden, not closed, after the certificate dialog
                            ' returns.
                            Me.Visible = False
                        Else
                            getMessageBox("Provisional TDS Certificate No. is not available")
                        End If
                    Catch ex As Exception
                    End Try
                End If
                If frmAnnualQuarterReturns.menuitemvalue = "All" Then
                    frm16AAllEmp.Text = "16A All Recipient"
                    cmbType.Text = "Orignal"
                    ' The search text held in findText is handed to the recipient list before it
                    ' opens.
                    frm16AAllEmp.findText = findText
                    frm16AAllEmp.ShowDialog(Me)
                    frm16AAllEmp.BringToFront()
                    Me.Close()
                End If
            End If
            ' Same as 16A, with the dialog titled by form code.
            If gCurrentFormCode = "27D" Then
                If frmAnnualQuarterReturns.menuitemvalue = "Single" Then
                    If Not (cmbType.Text = "Amended" And Trim(txtamedmend.Text) = "") Then
                        ' For 27D the certificate dialog's title becomes "Form 27D".
                        Form16A.Text = "Form " & gCurrentFormCode

                        Form16A.ShowDialog(Me)
                        Form16A.BringToFront()
                        Me.Visible = False
                    Else
                        getMessageBox("Provisional TDS Certificate No. is not available")
                    End If
                End If

                ' For all recipients, the list form is retitled for 27D and this form closes after
                ' it returns.
                If frmAnnualQuarterReturns.menuitemvalue = "All" Then
                    frm16AAllEmp.Text = "27D All Recipient"
                    cmbType.Text = "Orignal"
                    frm16AAllEmp.findText = findText
                    frm16AAllEmp.ShowDialog(Me)
                    frm16AAllEmp.BringToFront()
                    Me.Close()
                End If
            End If
            ' sAuthrDG holds the authorised person's row used by the 12BA formulas.
            Dim sAuthrDG As New DataTable()
            If gCurrentFormCode = "12BA" Then

                Dim strQuery As String
                ' The authorised person is looked up by the PRID taken from the grid earlier in
                ' this handler.
                strQuery = "Select * from OrgAuthorisedPersons where orgid='" & My.Settings.gCurrentOrgID.ToString & "' and PRID='" & Replace(selauthper, "'", "''") & "' "

                sAuthrDG = ClsDLDataManager.getTable(strQuery)

                reportpath = ""

                ' 12BA always uses frmReport12BA.rpt, and its existence is not checked before
                ' Load.
                reportpath = Application.StartupPath & "\Reports\frmReport12BA.rpt"

                finyear = gCurrentFinyear
                sAssmentyearWorksheet = gCurrentFinyear
                ' An empty empid stops before any dialog is shown.
                If empid.Length = 0 Then
                    ShowMessage("No Record Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' str holds the ids split on ";". A trailing semicolon adds an empty id, which
                ' still gets a pass in the signing loop.
                Dim str As String() = empid.Split(";")

                ' Answering Yes exports one PDF per employee for signing. No goes on to the single
                ' viewer report further down.
                If ShowMessage("Do you want to add Digital Signatue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                    ' Both 12BA folders are cleared. PDFs are written to DgSign112BA, and the
                    ' e-mail step reads DgSign12BA.
                    If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath + "\DgSign12BA") = True Then
                        Directory.Delete(My.Application.Info.DirectoryPath + "\DgSign12BA", True)
                    End If

                    If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath + "\DgSign112BA") = True Then
                        Directory.Delete(My.Application.Info.DirectoryPath + "\DgSign112BA", True)
                    End If
                    Dim incr As Integer = 0
                    PbarPdf.Minimum = 0

                    ' Maximum is the number of split ids, including any empty trailing id.
                    PbarPdf.Maximum = str.Length
                    PbarPdf.Visible = True

                    ' Each pass loads, filters and exports one employee's 12BA PDF into
                    ' DgSign112BA.
                    For i = 0 To str.Length - 1

                        ' Recomputed each pass from empid, with the same result every time.
                        sDGempi = empid.Split(";")


                        rptdoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument


                        ' In e-mail mode the Form 16 temp table is created at the start of each
                        ' pass. The drop at the end of the pass runs in both modes.
                        If sButtonName = "Email" Then
                            rp.creatTemp_16_16AA()
                        End If

                        ' Each pass loads the layout into its new document.
                        rptdoc.Load(reportpath)


                        ' ShowDate and ShowPlace carry the date and place boxes as quoted Crystal
                        ' strings.
                        rptdoc.DataDefinition.FormulaFields.Item("ShowDate").Text = "'" & Replace(txt24QDate.Text.ToString(), "'", "''") & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("ShowPlace").Text = "'" & Replace(txt24QPlace.Text.ToString(), "'", "''") & "'"
                        ' Rows(0) requires the selected PRID to exist in OrgAuthorisedPersons for
                        ' this org. An empty result throws into the outer handler.
                        rptdoc.DataDefinition.FormulaFields.Item("ShowFullName").Text = "'" & sAuthrDG.Rows(0).Item("ResponPerson").ToString().Replace("'", "''") & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & sAuthrDG.Rows(0).Item("NameSignatory").ToString().Replace("'", "''") & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("Autfname").Text = "'" & sAuthrDG.Rows(0).Item("PRFatherName").ToString().Replace("'", "''") & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("auth_designation").Text = "'" & sAuthrDG.Rows(0).Item("PRDesignation").ToString().Replace("'", "''") & "'"

                        ' Each 12BA PDF holds one employee, and only rows whose fld1a is positive.
                        rptdoc.RecordSelectionFormula = "{Employee12BAOthers.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {Employee12BAOthers.finyear} = " & gCurrentFinyear & " and  {Employee12BAOthers.Empid}='" & str(i).ToString & "' and {EmployeesalaryDetails.fld1a}>0   "



                        Dim itsfile As String = Application.StartupPath
                        ' The export folder is created on each pass, after both 12BA folders were
                        ' cleared at the start.
                        CreateDir(itsfile & "\DgSign112BA")
                        Dim ExportPath As String

                        Dim ReportPath1 As String

                        ReportPath1 = reportpath

                        ' Here Refresh comes before setReportConnection.
                        rptdoc.Refresh()
                        rptdoc = setReportConnection(rptdoc)
                        Try
                            ExportPath = ""
                            ' The wait cursor shows during each export and is reset after it or
                            ' when the export fails.
                            Cursor = Cursors.WaitCursor
                            ' The file name is the cleaned employee name, "_" and the PAN,
                            ' matching the name the e-mail step rebuilds under DgSign12BA.
                            ExportPath = Application.StartupPath & "\DgSign112BA\" & RemoveSpecialCharactersFile(GetDGEmployeeName(str(i).ToString)) & "_" & GetDGEmployeePan(str(i).ToString, sBranchidWorksheet) & ".pdf"

                            If File.Exists(ExportPath) Then
                                File.Delete(ExportPath)
                            End If

                            Dim __objExportOpts As ExportOptions = New ExportOptions
                            Dim __diskOpts As DiskFileDestinationOptions = New DiskFileDestinationOptions
                            Dim __rtfOpts As PdfRtfWordFormatOptions = New PdfRtfWordFormatOptions

                            __diskOpts.DiskFileName = ExportPath
                            __objExportOpts = rptdoc.ExportOptions

                            With __objExportOpts
                                .ExportDestinationType = ExportDestinationType.DiskFile
                                .ExportFormatType = ExportFormatType.PortableDocFormat
                                .DestinationOptions = __diskOpts
                                .FormatOptions = __rtfOpts
                            End With

                            Try
                                ' An export failure here closes the connection in the inner
                                ' handler and is passed on to the outer handler, which stops the
                                ' run.
                                rptdoc.ExportToDisk(ExportFormatType.PortableDocFormat, ExportPath)

                                ' The connection is closed after a successful export as well as on
                                ' failure.
                                conn.Close()
                            Catch ex As Exception
                                conn.Close()
                                ' Throw rethrows the original exception with its stack trace to
                                ' the enclosing Catch.
                                Throw
                            End Try


                            Cursor = Cursors.Default
                            rptdoc.Dispose()
                            incr = incr + 1
                            PbarPdf.Value = incr
                        Catch ex As Exception
                            ' On failure the bar is reset and hidden, the cursor restored and the
                            ' error shown. The handler ends before the signing dialog opens.
                            PbarPdf.Value = 0
                            PbarPdf.Visible = False
                            Cursor = Cursors.Default
                            getErrorMsg()
                            Exit Sub
                        End Try


                        ' The drop runs once per successful export.
                        rp.DropTemp_16_16AA()


                    Next

                    PbarPdf.Value = 0

                    PbarPdf.Visible = False

                    ' Setting SSelectAll here also changes how later 12BA and 16ExemptDeduction
                    ' viewer runs filter.
                    SSelectAll = "For All Employees"
                    Dim FrmAuthr As New frmDigitalSignature
                    FrmAuthr.sDG12BA_16 = "Report 12BA"
                    FrmAuthr.BringToFront()
                    ' The signing dialog is shown without an owner here, unlike the Form 16 path.
                    FrmAuthr.ShowDialog()
                    FrmAuthr = Nothing

                    ' If the signing dialog leaves sDGCancel False, this form closes without
                    ' mailing or printing.
                    If sDGCancel = False Then
                        Me.Close()
                        Exit Sub
                    End If


                    If sButtonName = "Email" Then
                        Dim DGemailID As String = ""

                        For i = 0 To str.Length - 1
                            ' The signed file name is rebuilt the same way under DgSign12BA.
                            DGemailID = Application.StartupPath & "\DgSign12BA\" & RemoveSpecialCharactersFile(GetDGEmployeeName(str(i).ToString)) & "_" & GetDGEmployeePan(str(i).ToString, sBranchidWorksheet) & ".pdf"

                            ' Each signed 12BA PDF is passed to the sender with its employee id.
                            ExportPDFDGSign_sendEMail(DGemailID, "Report 12BA", str(i).ToString)
                        Next
                        ShowMessage("Email has been sent.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Me.Close()
                        Exit Sub
                    Else
                        ' Without e-mail, the print dialog for signed 12BA files opens without an
                        ' owner, and this form then closes.
                        Dim Frmprint As New frmPrimtAllDG
                        Frmprint.Text = "Report 12BA"
                        Frmprint.sReport12BA_16 = "Report 12BA"
                        Frmprint.BringToFront()
                        Frmprint.ShowDialog()
                        Frmprint = Nothing
                        Me.Close()
                        Exit Sub
                    End If

                End If

                ' Without signing, one report covers either all employees or the single one in
                ' empid, depending on SSelectAll.
                rptdoc.Load(reportpath)
                rptdoc.DataDefinition.FormulaFields.Item("ShowDate").Text = "'" & Replace(txt24QDate.Text.ToString(), "'", "''") & "'"
                rptdoc.DataDefinition.FormulaFields.Item("ShowPlace").Text = "'" & Replace(txt24QPlace.Text.ToString(), "'", "''") & "'"
                ' Rows(0) again needs the selected person's row, or this line throws into the
                ' outer handler.
                rptdoc.DataDefinition.FormulaFields.Item("ShowFullName").Text = "'" & sAuthrDG.Rows(0).Item("ResponPerson").ToString().Replace("'", "''") & "'"
                rptdoc.DataDefinition.FormulaFields.Item("NameSignatory").Text = "'" & sAuthrDG.Rows(0).Item("NameSignatory").ToString().Replace("'", "''") & "'"
                rptdoc.DataDefinition.FormulaFields.Item("Autfname").Text = "'" & sAuthrDG.Rows(0).Item("PRFatherName").ToString().Replace("'", "''") & "'"
                rptdoc.DataDefinition.FormulaFields.Item("auth_designation").Text = "'" & sAuthrDG.Rows(0).Item("PRDesignation").ToString().Replace("'", "''") & "'"
                ' SSelectAll is a shared global, and any signing run sets it to "For All
                ' Employees". The single-employee filter compares Empid with the whole empid
                ' string, so empid must hold exactly one id with no separator.
                If SSelectAll = "For All Employees" Then
                    rptdoc.RecordSelectionFormula = "{Employee12BAOthers.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {Employee12BAOthers.finyear} = " & gCurrentFinyear & " and {EmployeesalaryDetails.fld1a}>0   "

                Else
                    rptdoc.RecordSelectionFormula = "{Employee12BAOthers.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {Employee12BAOthers.finyear} = " & gCurrentFinyear & " and  {Employee12BAOthers.Empid}='" & empid.ToString & "' and {EmployeesalaryDetails.fld1a}>0  "

                End If
                ' The report is refreshed and connected before the viewer receives it.
                rptdoc.Refresh()
                rptdoc = setReportConnection(rptdoc)
                Frm.crv1.Refresh()

                Frm.crv1.ReportSource = rptdoc
                ' The viewer is given the same filter as the report.
                Frm.crv1.SelectionFormula = rptdoc.RecordSelectionFormula
                Frm.crv1.ShowGroupTreeButton = True
                Frm.crv1.ShowGroupTree()
                Frm.crv1.ShowCloseButton = True
                Frm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
                Frm.BringToFront()
                Frm.WindowState = FormWindowState.Maximized
                Frm.Text = "Report 12BA"
                Frm.crv1.ShowGroupTreeButton = True
                Frm.ShowDialog(Me)
                ' This form is disposed after the viewer closes. Control then reaches the
                ' 16ExemptDeduction and monthly tests, which do not match 12BA.
                Me.Dispose()
            End If
            If gCurrentFormCode = "16ExemptDeduction" Then
                Dim sAuthrDG16 As New DataTable()
                Dim strQuery16ExemptDeduction As String
                ' The person's row is read the same way as for 12BA.
                strQuery16ExemptDeduction = "Select * from OrgAuthorisedPersons where orgid='" & My.Settings.gCurrentOrgID.ToString & "' and PRID='" & Replace(selauthper, "'", "''") & "' "

                sAuthrDG16 = ClsDLDataManager.getTable(strQuery16ExemptDeduction)

                reportpath = ""

                ' The exemptions and deductions report always uses OtherVISectionDetails.rpt, and
                ' its existence is not checked before Load.
                reportpath = Application.StartupPath & "\Reports\OtherVISectionDetails.rpt"

                finyear = gCurrentFinyear
                sAssmentyearWorksheet = gCurrentFinyear
                ' An empty empid stops before any prompt.
                If empid.Length = 0 Then
                    ShowMessage("No Record Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim str As String() = empid.Split(";")

                ' Yes exports one PDF per employee for signing. No leads to the bulk-export
                ' question and then to the viewer.
                If ShowMessage("Do you want to add Digital Signatue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                    ' Both folders are cleared. PDFs are written to DgSign116ExmpDed, and the
                    ' e-mail step reads DgSign16ExmpDed.
                    If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath + "\DgSign16ExmpDed") = True Then
                        Directory.Delete(My.Application.Info.DirectoryPath + "\DgSign16ExmpDed", True)
                    End If

                    If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath + "\DgSign116ExmpDed") = True Then
                        Directory.Delete(My.Application.Info.DirectoryPath + "\DgSign116ExmpDed", True)
                    End If
                    ' incr counts the exported PDFs for the progress bar.
                    Dim incr As Integer = 0
                    PbarPdf.Minimum = 0

                    PbarPdf.Maximum = str.Length
                    PbarPdf.Visible = True

                    ' Unlike the 12BA loop, no temp table is created or dropped here. The report
                    ' reads EmployeesalaryDetails directly.
                    For i = 0 To str.Length - 1
                        sDGempi = empid.Split(";")
                        rptdoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                        ' A new document is loaded for each employee.
                        rptdoc.Load(reportpath)

                        ' New_date and PlaceText carry the date and place as quoted strings.
                        rptdoc.DataDefinition.FormulaFields.Item("New_date").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("PlaceText").Text = "'" & Replace(txt24QPlace.Text.ToString(), "'", "''") & "'"
                        ' FinYear is passed unquoted, so the formula receives a number rather than
                        ' a string.
                        rptdoc.DataDefinition.FormulaFields.Item("FinYear").Text = "" & gCurrentFinyear & ""
                        ' Rows(0) requires the person row, and an empty table throws into the
                        ' outer handler.
                        rptdoc.DataDefinition.FormulaFields.Item("AuthPersonName").Text = "'" & sAuthrDG16.Rows(0).Item("NameSignatory").ToString().Replace("'", "''") & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("AuthFatherName").Text = "'" & sAuthrDG16.Rows(0).Item("PRFatherName").ToString().Replace("'", "''") & "'"
                        rptdoc.DataDefinition.FormulaFields.Item("AuthDesignation").Text = "'" & sAuthrDG16.Rows(0).Item("PRDesignation").ToString().Replace("'", "''") & "'"
                        ' One employee per PDF, keeping rows where any of fld1a, fld1b or fld1c is
                        ' positive.
                        rptdoc.RecordSelectionFormula = "{EmployeesalaryDetails.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {EmployeesalaryDetails.finyear} = " & gCurrentFinyear & " and  {EmployeesalaryDetails.Empid}='" & str(i).ToString & "' and ({EmployeesalaryDetails.fld1a}>0 Or {EmployeesalaryDetails.fld1b}>0 Or {EmployeesalaryDetails.fld1c}>0) "

                        Dim itsfile As String = Application.StartupPath
                        ' The export folder is recreated on each pass after both folders were
                        ' cleared.
                        CreateDir(itsfile & "\DgSign116ExmpDed")
                        Dim ExportPath As String

                        Dim ReportPath1 As String

                        ReportPath1 = reportpath

                        rptdoc.Refresh()
                        rptdoc = setReportConnection(rptdoc)
                        Try
                            ExportPath = ""
                            Cursor = Cursors.WaitCursor
                            ' The name-and-PAN file name is rebuilt by the e-mail step under
                            ' DgSign16ExmpDed.
                            ExportPath = Application.StartupPath & "\DgSign116ExmpDed\" & RemoveSpecialCharactersFile(GetDGEmployeeName(str(i).ToString)) & "_" & GetDGEmployeePan(str(i).ToString, sBranchidWorksheet) & ".pdf"

                            If File.Exists(ExportPath) Then
                                File.Delete(ExportPath)
                            End If

                            Dim __objExportOpts As ExportOptions = New ExportOptions
                            Dim __diskOpts As DiskFileDestinationOptions = New DiskFileDestinationOptions
                            Dim __rtfOpts As PdfRtfWordFormatOptions = New PdfRtfWordFormatOptions

                            __diskOpts.DiskFileName = ExportPath
                            __objExportOpts = rptdoc.ExportOptions

                            With __objExportOpts
                                .ExportDestinationType = ExportDestinationType.DiskFile
                                .ExportFormatType = ExportFormatType.PortableDocFormat
                                .DestinationOptions = __diskOpts
                                .FormatOptions = __rtfOpts
                            End With

                            ' Export() without arguments uses the report's own ExportOptions,
                            ' which the With block just set.
                            rptdoc.Export()

                            ' The connection is closed after each export.
                            conn.Close()


                            Cursor = Cursors.Default
                            rptdoc.Dispose()
                            incr = incr + 1
                            PbarPdf.Value = incr
                        Catch ex As Exception
                            ' On failure the bar is reset and the handler ends before the signing
                            ' dialog opens.
                            PbarPdf.Value = 0
                            PbarPdf.Visible = False
                            Cursor = Cursors.Default
                            getErrorMsg()
                            Exit Sub
                        End Try


                    Next

                    PbarPdf.Value = 0

                    PbarPdf.Visible = False

                    ' SSelectAll is set to all employees for later runs, as in the other signing
                    ' paths.
                    SSelectAll = "For All Employees"
                    Dim FrmAuthr As New frmDigitalSignature
                    FrmAuthr.sDG12BA_16 = "Report 16ExemptDeduction"
                    FrmAuthr.BringToFront()
                    ' The signing dialog is modal without an owner.
                    FrmAuthr.ShowDialog()
                    FrmAuthr = Nothing

                    ' A False sDGCancel closes this form without mailing or printing.
                    If sDGCancel = False Then
                        Me.Close()
                        Exit Sub
                    End If


                    If sButtonName = "Email" Then
                        Dim DGemailID As String = ""

                        For i = 0 To str.Length - 1
                            DGemailID = Application.StartupPath & "\DgSign16ExmpDed\" & RemoveSpecialCharactersFile(GetDGEmployeeName(str(i).ToString)) & "_" & GetDGEmployeePan(str(i).ToString, sBranchidWorksheet) & ".pdf"

                            ' Each signed PDF is sent with a descriptive report title and the
                            ' employee id.
                            ExportPDFDGSign_sendEMail(DGemailID, "Report Exemptions (2f) and Deductions (10k) detail", str(i).ToString)
                        Next
                        ShowMessage("Email has been sent.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Me.Close()
                        Exit Sub
                    Else
                        ' Without e-mail, the print dialog for signed files opens, and this form
                        ' then closes.
                        Dim Frmprint As New frmPrimtAllDG
                        Frmprint.Text = "Report 16ExemptDeduction"
                        Frmprint.sReport12BA_16 = "Report 16ExemptDeduction"
                        Frmprint.BringToFront()
                        Frmprint.ShowDialog()
                        Frmprint = Nothing
                        Me.Close()
                        Exit Sub
                    End If

                End If

                ' Bulk export leaves the PDFs in tmp16ExemptDeduction and opens that folder.
                If ShowMessage("Do you want to export the pdf", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    ' export16ExemptDeductionRpttoPDF does the bulk export. Only a True result
                    ' opens the folder, and this form closes either way.
                    If export16ExemptDeductionRpttoPDF(reportpath, rptdoc, selauthper, finyear) Then
                        If Directory.Exists(Application.StartupPath & "\tmp16ExemptDeduction") Then
                            Try
                                ' A failure to open the folder is ignored.
                                Process.Start(Application.StartupPath & "\tmp16ExemptDeduction")
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    Me.Close()
                    Exit Sub
                End If

                ' Viewer mode loads the layout once for all the selected employees.
                rptdoc.Load(reportpath)
                rptdoc.DataDefinition.FormulaFields.Item("New_date").Text = "'" & Replace(txt24QDate.Text, "'", "''") & "'"
                rptdoc.DataDefinition.FormulaFields.Item("PlaceText").Text = "'" & Replace(txt24QPlace.Text.ToString(), "'", "''") & "'"
                rptdoc.DataDefinition.FormulaFields.Item("FinYear").Text = "" & gCurrentFinyear & ""
                rptdoc.DataDefinition.FormulaFields.Item("AuthPersonName").Text = "'" & sAuthrDG16.Rows(0).Item("NameSignatory").ToString().Replace("'", "''") & "'"
                rptdoc.DataDefinition.FormulaFields.Item("AuthFatherName").Text = "'" & sAuthrDG16.Rows(0).Item("PRFatherName").ToString().Replace("'", "''") & "'"
                rptdoc.DataDefinition.FormulaFields.Item("AuthDesignation").Text = "'" & sAuthrDG16.Rows(0).Item("PRDesignation").ToString().Replace("'", "''") & "'"

                ' SSelectAll decides the scope, as in 12BA.
                If SSelectAll = "For All Employees" Then
                    rptdoc.RecordSelectionFormula = "{EmployeesalaryDetails.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {EmployeesalaryDetails.finyear} = " & gCurrentFinyear & " and ({EmployeesalaryDetails.fld1a}>0 Or {EmployeesalaryDetails.fld1b}>0 Or {EmployeesalaryDetails.fld1c}>0) "

                Else
                    ' As in 12BA, the single-employee filter compares Empid with the entire empid
                    ' string.
                    rptdoc.RecordSelectionFormula = "{EmployeesalaryDetails.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {EmployeesalaryDetails.finyear} = " & gCurrentFinyear & " and  {EmployeesalaryDetails.Empid}='" & empid.ToString & "' and ({EmployeesalaryDetails.fld1a}>0 Or {EmployeesalaryDetails.fld1b}>0 Or {EmployeesalaryDetails.fld1c}>0) "

                End If

                ' The report is refreshed, then connected, before it is shown.
                rptdoc.Refresh()

                rptdoc = setReportConnection(rptdoc)

                Frm.crv1.ReportSource = rptdoc
                Frm.crv1.ShowGroupTreeButton = True
                Frm.crv1.ShowGroupTree()
                Frm.crv1.ShowCloseButton = True
                Frm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
                Frm.BringToFront()
                Frm.WindowState = FormWindowState.Maximized
                Frm.Text = "Report Exemptions (2f) and Deductions (10k) detail"
                Frm.crv1.ShowGroupTreeButton = True
                Frm.ShowDialog(Me)
                ' After the viewer closes, this form is disposed. The monthly tests below do not
                ' match this code.
                Me.Dispose()
            End If
            ' The monthly report reads MonthlyTDSReport, filled at the top of this handler. There
            ' is no file check, so a missing .rpt throws into the outer handler.
            If gCurrentFormCode = "MTR" Then
                ' The forward slashes in the path are accepted by Windows file APIs alongside
                ' backslashes.
                reportpath = Application.StartupPath & "/Reports/CrReportMonthlyTDSReport.rpt"
                rptdoc.Load(reportpath)
                ' The subreport in this layout is named rpt26QChallan.rpt and takes OrgId and
                ' FinalYear, with FinalYear quoted as text.
                rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("OrgId").Text = "'" & D_OrgCode.ToString & "'"
                rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("FinalYear").Text = "'" & gCurrentFinyear & "'"
                Frm.crv1.Refresh()
                Frm.crv1.ShowGroupTreeButton = False
                Frm.crv1.ShowRefreshButton = False
                rptdoc = setReportConnection(rptdoc)
                ' The viewer gets the connected document with its group tree and refresh buttons
                ' hidden.
                Frm.crv1.ReportSource = rptdoc
                Frm.BringToFront()
                Frm.WindowState = FormWindowState.Maximized
                Frm.Text = "Monthly tax deduction schedule"
                Frm.ShowDialog(Me)
                ' Disposing ends this form after the viewer closes.
                Me.Dispose()
            Else
                ' Uses the same MonthlyTDSReport rows as MTR.
                If gCurrentFormCode = "SumaryTaxDedEmp" Then
                    ' SumaryTaxDedEmp uses CrReportSumaryTaxDedEmp.rpt, again without a file
                    ' check.
                    reportpath = Application.StartupPath & "/Reports/CrReportSumaryTaxDedEmp.rpt"
                    rptdoc.Load(reportpath)
                    ' The same OrgId and FinalYear formulas as MTR are set on this layout's
                    ' subreport.
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("OrgId").Text = "'" & D_OrgCode.ToString & "'"
                    rptdoc.Subreports.Item("rpt26QChallan.rpt").DataDefinition.FormulaFields.Item("FinalYear").Text = "'" & gCurrentFinyear & "'"
                    Frm.crv1.Refresh()
                    Frm.crv1.ShowGroupTreeButton = False
                    Frm.crv1.ShowRefreshButton = False
                    rptdoc = setReportConnection(rptdoc)
                    Frm.crv1.ReportSource = rptdoc
                    Frm.BringToFront()
                    Frm.WindowState = FormWindowState.Maximized
                    Frm.Text = "Summary of Tax deducted from employees"
                    Frm.ShowDialog(Me)
                    ' This form is disposed once the summary viewer closes.
                    Me.Dispose()
                End If
            End If

        Catch ex As Exception

            ' Any failure in the flow ends here. Temp tables and series numbers already written
            ' remain.
            getErrorMsg()
        End Try

    End Sub

End Class
