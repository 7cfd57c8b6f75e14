' Fills a screen for one deductee and one section, then prints or emails its report. Form16A_Load
' reads the organization, deductee, responsible person, acknowledgement numbers, payment months
' and series. FillGrid then loads the deductee's transactions, with tax and challan details, into
' the grid and the temporary report tables, and updates Main16A. The section and month combos run
' FillGrid again, and the formload flag stops them from doing so while Load fills them.
' ToolStripButton1_Click saves acknowledgement numbers and the series counter, shows or mails the
' report, drops the temporary tables and closes the form. Much of the state lives in form fields
' that these methods read and overwrite in turn, including the shared reader dr, the period boxes
' and the year strings. Option Compare Text makes the string comparisons in the file
' case-insensitive.
Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports DataAccessLayer
Imports System.IO
Imports GenricClass
Public Class Form16A
    ''' <summary>
    ''' Current organization id as text. Load sets it from My.Settings, the print handler sets it
    ''' again before saving, and it keys the organization-level lookups.
    ''' </summary>
    Dim D_OrgCode As String
    Dim empcode As String
    ''' <summary>
    ''' True when a specific month is chosen in Combomonth and False for "Yearly". FillGrid uses it
    ''' to choose between the whole-period transaction query and the month-filtered ones, and
    ''' between the two challan queries.
    ''' </summary>
    Dim filtergrid As Boolean = False
    Dim rowid As String = ""
    ''' <summary>
    ''' Transaction id of the row FillGrid is processing. After the grid is filled it still holds
    ''' the last row's id, which update_report_data uses for its lookup and its main row.
    ''' </summary>
    Dim tid As String = ""
    ''' <summary>
    ''' Id of the responsible person chosen in frmAuthorisedReportInfo. Load sets it and the
    ''' main-row value lists carry it.
    ''' </summary>
    Dim TPid As String = ""
    Dim issuetype As String = ""
    ''' <summary>
    ''' Four-digit start year of the financial year, and in sFYear1 the year after it. Both are
    ''' built from characters 3 and 4 of gCurrentFinyear: 2015 gives "15", then "2015" and "2016".
    ''' </summary>
    Dim sFYear As String
    Dim sFYear1 As String = ""
    ''' <summary>
    ''' Values of the row FillGrid is building. They feed both the grid cells and the detail value
    ''' list; the challan fields keep the last challan row read.
    ''' </summary>
    Dim PA As String = "", datepay As String = ""
    Dim IT As String = "", sur As String = "", EC As String = "", tot As String = ""
    Dim cheque As String = "", bankcode As String = "", datedep As String = "", chno As String = ""
    ''' <summary>
    ''' Return name under which acknowledgement numbers are read in Load and saved in
    ''' ToolStripButton1_Click. Each of those methods derives it again from its own section or form
    ''' code.
    ''' </summary>
    Dim AckFormName As String = ""
    ''' <summary>
    ''' Shared reader reused by Load, FillGrid, the combo handlers and update_report_data. Each user
    ''' assigns a new reader to it, so one method must finish reading before another reassigns it.
    ''' </summary>
    Dim dr As OleDbDataReader
    Dim dr1 As OleDbDataReader
    Dim qs As String = ""
    ''' <summary>
    ''' rp serves report-wide lookups (authorised persons, acknowledgement numbers, series, ad-hoc
    ''' readers); rp16 serves the Form16A queries and temporary tables.
    ''' </summary>
    Dim rp As clsReport = New clsReport
    Dim rp16 As clsForm16A = New clsForm16A
    ''' <summary>
    ''' While False, FillGrid and Combosection_SelectedIndexChanged do nothing, so Load can fill and
    ''' select the combos without loading the grid. Load sets it True only on the non-monthly path.
    ''' </summary>
    Dim formload As Boolean = False
    ''' <summary>
    ''' Converts section text between display members, values and form codes. Load replaces it with
    ''' a new instance before building the nature-of-payment text.
    ''' </summary>
    Dim sec As Section = New Section
    Dim CitAddress As String
    Dim CitCity As String
    Dim CitPinCode As String

#Region "PageLoad"
    ''' <summary>
    ''' Runs once when the form opens and fills the screen in a fixed order: temp-table cleanup,
    ''' visibility, year strings, sections, organization, deductee, responsible person,
    ''' acknowledgement numbers, nature-of-payment text, months, series, then the period and grid.
    ''' Later steps read values set by earlier ones (empcode, D_OrgCode, txtNP, the period boxes),
    ''' so keep this order when adding steps. Only some steps sit inside their own Try, so a failure
    ''' elsewhere stops the rest of Load.
    ''' </summary>
    Private Sub Form16A_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dtable As DataTable
        ChangeBackGroundImage(Me)
        formload = False
        txtq1.Text = ""
        txtq2.Text = ""
        txtq3.Text = ""
        txtq4.Text = ""
        DataGridView16A.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
        Try
            ' The table list comes from GetDataBaseView("T"). The drop runs only when a row with
            ' TABLE_NAME Main16A exists, so the report data starts empty, and any failure is
            ' logged rather than shown.
            qs = "Drop table Main16A"
            dtable = ClsDLDataManager.GetDataBaseView("T")
            Dim createtable As Boolean = True
            If Not dtable.Select("TABLE_NAME='Main16A'").Length > 0 Then
                createtable = False
            End If
            If createtable = True Then
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
        ' The month picker is shown only for financial years up to 2009; later years are handled
        ' by quarter.
        If gCurrentFinyear > 2009 Then
            Label12.Visible = False
            Combomonth.Visible = False
        Else
            Label12.Visible = True
            Combomonth.Visible = True
        End If

        ' The same button either prints or mails, depending on which button opened
        ' frmAuthorisedReportInfo; the click handler checks sButtonName again.
        If frmAuthorisedReportInfo.sButtonName = "Email" Then
            ToolStripButton1.Text = "Send EMail"
        Else
            ToolStripButton1.Text = "Print Report"
        End If
        Me.Width = 700
        Me.Height = 559
        ' In new-format mode the form stays hidden, and at the end of Load it clicks its own print
        ' button, so the report is produced without user input.
        If frmAuthorisedReportInfo.chknewformat.Checked = True Then
            Me.SendToBack()
            Me.Hide()
            Me.Visible = False
        Else
            Me.Visible = True
            Me.Show()
            Me.BringToFront()

        End If
        filtergrid = False
        sFYear = Mid(gCurrentFinyear, 3, 2)
        sFYear = "20" & sFYear
        sFYear1 = (CInt(sFYear) + 1).ToString
        D_OrgCode = My.Settings.gCurrentOrgID.ToString
        ' The deductee is taken from the current row of the grid on frmAnnualQuarterReturns, so a
        ' row must be selected there before this form opens.
        empcode = frmAnnualQuarterReturns.dgGridViewOrgEmp.MasterView.CurrentRow.Cells(0).Value.ToString
        Combosection.Items.Clear()

        ' Fills the section combo with the sections in which this deductee has deposits, each
        ' converted from its stored value to display text.
        dr = rp16.getDepositedSections(empcode, sFYear, gCurrentFormCode, gCurrentQuarter, SetAllQuarter, SectionSelectedONForm16A, D_OrgCode)
        If Not IsDBNull(dr) Then
            While dr.Read
                Combosection.Items.Add(sec.getDisplayMemFromValue(dr(0).ToString))

            End While
            dr.Close()
        End If
        ' From 2013 the section chosen on frmAnnualQuarterReturns is added when the query did not
        ' return it, so the working section is always in the list. From 2026 that text is first
        ' passed through getValueFormCode.
        If gCurrentFinyear >= 2026 Then
            If Not Combosection.Items.Contains(sec.getValueFormCode(frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text)) Then
                Combosection.Items.Add(sec.getValueFormCode(frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text))
            End If
        ElseIf gCurrentFinyear >= 2013 Then
            If Not Combosection.Items.Contains(frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text) Then
                Combosection.Items.Add(frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text)

            End If
        End If
        Try
            ' Selects the first entry when nothing is selected. An empty list makes the assignment
            ' throw, and the exception is only logged. formload is still False here, so the
            ' selection change does not load the grid.
            If Combosection.SelectedIndex = -1 Then
                Combosection.SelectedIndex = 0
            End If
        Catch ex As Exception
            Clslogger.LogInfo("Value not set in combosection in form16A form")
            Clslogger.LogInfo(ex)
        End Try

        ' Builds a one-line organization address. Each part is appended with ", " only when both
        ' the text so far and the part are non-empty: FlatNo "12", an empty Premises and City "X"
        ' give "12, X". Each part has its own Try, so a part that fails is skipped and the text
        ' built so far is kept.
        dr = rp16.getOrganizationInfo(D_OrgCode)
        If (dr.HasRows) Then
            dr.Read()

            Txtname.Text = dr("OrgName").ToString()
            Txtaddress.Text = ""
            Try
                Txtaddress.Text = Txtaddress.Text & IIf(Len(Txtaddress.Text) > 0 And Len(dr("FlatNo")) > 0, ", " & dr("FlatNo").ToString(), dr("FlatNo").ToString()).ToString
            Catch ex As Exception

            End Try
            Try
                Txtaddress.Text = Txtaddress.Text & IIf(Len(Txtaddress.Text) > 0 And Len(IIf(IsDBNull(dr("Premises")), "", dr("Premises").ToString)) > 0, ", " & IIf(IsDBNull(dr("Premises")), "", dr("Premises").ToString).ToString(), IIf(IsDBNull(dr("Premises")), "", dr("Premises").ToString)).ToString
            Catch ex As Exception
            End Try
            Try
                Txtaddress.Text = Txtaddress.Text & IIf(Len(Txtaddress.Text) > 0 And Len(dr("PostOffice")) > 0, ", " & dr("PostOffice").ToString(), dr("PostOffice").ToString()).ToString
            Catch ex As Exception

            End Try
            Try
                Txtaddress.Text = Txtaddress.Text & IIf(Len(Txtaddress.Text) > 0 And Len(dr("Area")) > 0, ", " & dr("Area").ToString(), dr("Area").ToString()).ToString
            Catch ex As Exception

            End Try
            Try
                Txtaddress.Text = Txtaddress.Text & IIf(Len(Txtaddress.Text) > 0 And Len(dr("City")) > 0, ", " & dr("City").ToString(), dr("City").ToString()).ToString
            Catch ex As Exception

            End Try
            Try
                Dim hi As String = IIf(IsDBNull(dr("text")), "", dr("text")).ToString()
                Txtaddress.Text = Txtaddress.Text & IIf(Len(Txtaddress.Text) > 0 And Len(hi) > 0, ", " & hi, hi).ToString
            Catch ex As Exception

            End Try
            Try
                Txtaddress.Text = Txtaddress.Text & IIf(Len(Txtaddress.Text) > 0 And Len(dr("Pincode")) > 0, ", " & dr("Pincode").ToString(), dr("Pincode").ToString()).ToString
            Catch ex As Exception
            End Try
            Try
                txtTCircle.Text = dr("TDSCircle").ToString()
            Catch ex As Exception

            End Try
            txtPAN.Text = dr("PAN").ToString()
            txtTAN.Text = dr("TAN").ToString()
            CitAddress = Convert.ToString(dr("CitAddrress"))
            CitCity = Convert.ToString(dr("CitCity"))
            CitPinCode = Convert.ToString(dr("CitPinCode"))
        End If
        dr.Close()
        ' The deductee name is the first name plus the trimmed middle and last names. The address
        ' follows the same comma rule, with each part trimmed before the emptiness test.
        dr = rp16.getDeducteeInfo(empcode)
        If (dr.HasRows) Then
            dr.Read()
            txtEname.Text = dr("firstname").ToString & " " & Trim(dr("MiddleName").ToString & " " & dr("lastName").ToString)
            txtEaddress.Text = ""
            txtEaddress.Text = txtEaddress.Text & IIf(Len(txtEaddress.Text) > 0 And Len(Trim(dr("FlatNo").ToString)) > 0, ", " & dr("FlatNo").ToString(), Trim(dr("FlatNo").ToString)).ToString
            txtEaddress.Text = txtEaddress.Text & IIf(Len(txtEaddress.Text) > 0 And Len(Trim(dr("premises").ToString)) > 0, ", " & dr("premises").ToString(), Trim(dr("premises").ToString)).ToString
            txtEaddress.Text = txtEaddress.Text & IIf(Len(txtEaddress.Text) > 0 And Len(Trim(dr("Road").ToString)) > 0, ", " & dr("Road").ToString(), Trim(dr("Road").ToString)).ToString
            txtEaddress.Text = txtEaddress.Text & IIf(Len(txtEaddress.Text) > 0 And Len(Trim(dr("Area").ToString)) > 0, ", " & dr("Area").ToString(), Trim(dr("Area").ToString)).ToString
            txtEaddress.Text = txtEaddress.Text & IIf(Len(txtEaddress.Text) > 0 And Len(Trim(dr("city").ToString)) > 0, ", " & dr("city").ToString(), Trim(dr("city").ToString)).ToString
            txtEaddress.Text = txtEaddress.Text & IIf(Len(txtEaddress.Text) > 0 And Len(Trim(dr("text").ToString)) > 0, ", " & dr("text").ToString(), Trim(dr("text").ToString)).ToString
            ' A stored pincode of "0" counts as no pincode and is left out of the address.
            Dim pin As String = IIf(dr("Pincode").ToString.Trim = "0", "", dr("Pincode").ToString.Trim).ToString
            txtEaddress.Text = txtEaddress.Text & IIf(Len(txtEaddress.Text) > 0 And Len(Trim(pin)) > 0, ", " & Trim(pin), Trim(pin)).ToString
            txtEPAN.Text = dr("PAn").ToString
        End If
        dr.Close()

        ' The query may return several people. The loop keeps the one whose prid equals the first
        ' cell of the selected row on frmAuthorisedReportInfo, and TPid records it for the main
        ' rows.
        dr = rp.getAuthorzedPersonInfo(frmAuthorisedReportInfo.dgvAuthorised.MasterView.CurrentRow.Cells(0).Value.ToString)
        If (dr.HasRows) Then
            While (dr.Read())
                If dr("prid").ToString = frmAuthorisedReportInfo.dgvAuthorised.MasterView.CurrentRow.Cells(0).Value.ToString Then
                    txtPRes.Text = dr("responperson").ToString
                    txtDesignation.Text = dr("prDesignation").ToString
                    TPid = dr("prid").ToString
                    Exit While
                End If
            End While
        End If
        dr.Close()
        ' Place and date are copied, trimmed, from frmAuthorisedReportInfo. Their LostFocus
        ' handlers reformat txtdate if it is edited here.
        txtplace.Text = frmAuthorisedReportInfo.txt24QPlace.Text.Trim
        txtdate.Text = frmAuthorisedReportInfo.txt24QDate.Text.Trim
        Dim section As String = frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text
        ' Chooses the return name for the acknowledgement lookup from the working section's text.
        ' The tests run in order, so "194F" and "194G", which appear in both the first and the
        ' second list, give "26Q". Text in none of the lists leaves AckFormName unchanged, except
        ' from 2026, when the quote-stripped SectionSelectedONForm16A is used.
        If frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "193" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194A" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194B" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194BB" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194BP" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194BAP" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194C" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194D" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194EE" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194F" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194G" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194H" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194I" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194J" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LA" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LBC" Then
            AckFormName = "26Q"
        ElseIf frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194E" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LB" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LBA(2)" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LBB" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LC" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LC(2)(i)" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LC(2)(ib)" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LC(2)(ic)" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LD" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "195" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "196B" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "196C" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "196D" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "196D(1A)" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LBA(3)" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194LBC(2)" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194F" _
            Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "194G" Then
            AckFormName = "27Q"
        ElseIf frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "A" _
     Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "B" _
     Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "C" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "D" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "E" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "F" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "G" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "H" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "I" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "J" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "K" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "L" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "MA" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "MB" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "MC" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "MD" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "ME" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "MF" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "MG" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "MH" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "MI" _
    Or frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text = "MJ" Then
            AckFormName = "27EQ"
        Else
            If gCurrentFinyear >= 2026 Then
                AckFormName = SectionSelectedONForm16A.Replace("'", "")
            End If

        End If
        ' Before 2011 the fourth box starts with a fixed notice. The acknowledgement read below
        ' replaces it when a stored row exists.
        If gCurrentFinyear < 2011 Then
            txtq4.Text = "Not available as the last quarterly statement is yet to be furnished"
        End If
        ' Reads the four stored acknowledgement numbers for this organization, return name and
        ' year. With no row, the boxes keep their current text.
        dr = rp.getAcknowledgmentNumber(D_OrgCode, AckFormName, gCurrentFinyear)
        If (dr.HasRows) Then
            dr.Read()
            txtq1.Text = dr("Acknowledgement1").ToString
            txtq2.Text = dr("Acknowledgement2").ToString
            txtq3.Text = dr("Acknowledgement3").ToString
            txtq4.Text = dr("Acknowledgement4").ToString
        End If
        dr.Close()
        sec = New Section()
        Dim tcode As String = frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text
        Dim dt As New DataTable
        ' The nature-of-payment text is the section's form-code text with sub-clause suffixes
        ' removed: "194LBA(1)" and "194LBA(2)" both become "194LBA", and "194LBC(2)" becomes
        ' "194LBC".
        Dim st As String = sec.getTextFormCode(tcode)
        txtNP.Text = st.Replace("194LBA(1)", "194LBA").Replace("194LBA(2)", "194LBA")
        txtNP.Text = txtNP.Text.Replace("194LBC(2)", "194LBC").Replace("194LBC", "194LBC")
        ' The month list starts with "Yearly", followed by each DateAmountPaid1 value. FillGrid
        ' later parses these texts as month names when one is selected.
        dr = rp16.getMonthDetail(D_OrgCode, empcode, Strings.Left(gCurrentFinyear, 4), sec.getValueFormCode(frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text.ToString), gCurrentQuarter, "")
        Combomonth.Items.Clear()
        Combomonth.Items.Add("Yearly")
        If (dr.HasRows) Then

            While (dr.Read())
                Combomonth.Items.Add(dr("DateAmountPaid1").ToString)
            End While
        End If
        dr.Close()

        ' The series list starts with "None", followed by each Series16A stored for this
        ' organization.
        dr = rp.getSeriesDetail(D_OrgCode, "16A")
        Comboseries.Items.Clear()
        Comboseries.Items.Add("None")
        If (dr.HasRows) Then
            While (dr.Read())
                Comboseries.Items.Add(dr("Series16A").ToString)
            End While
        End If

        Comboseries.Text = "None"
        dr.Close()
        ' Setting the series text can raise Comboseries_SelectedIndexChanged, which fills Txtsr1
        ' from the stored counter. The next line then overwrites Txtsr1 with the number entered on
        ' frmAuthorisedReportInfo, so that number is the one used.
        Comboseries.Text = frmAuthorisedReportInfo.cmbSeries.Text
        Txtsr1.Text = frmAuthorisedReportInfo.txtSeriesNo.Text

        DataGridView16A.Rows.Clear()
        txtp1.Text = ""
        txtp2.Text = ""
        ' When issuetype is "Monthly", the period comes from the first month entry through
        ' MonthInfo and the grid is not loaded. Otherwise the period is set by quarter and the
        ' grid is filled.
        If issuetype = "Monthly" Then

            Combomonth.SelectedIndex = 0
            MonthInfo(Combomonth.Items(0).ToString)


        Else
            ' From 2010 the period is the current quarter. With sFYear "2015", quarter 3 gives
            ' 01/10/2015 to 31/12/2015 and quarter 4 gives 01/01/2016 to 31/03/2016. Any other
            ' quarter value falls back to the first quarter.
            If gCurrentFinyear > 2009 Then

                If gCurrentQuarter = 1 Then

                    txtp1.Text = "01/04/" & sFYear
                    txtp2.Text = "30/06/" & sFYear

                ElseIf gCurrentQuarter = 2 Then

                    txtp1.Text = "01/07/" & sFYear
                    txtp2.Text = "30/09/" & sFYear
                ElseIf gCurrentQuarter = 3 Then

                    txtp1.Text = "01/10/" & sFYear
                    txtp2.Text = "31/12/" & sFYear
                ElseIf gCurrentQuarter = 4 Then

                    txtp1.Text = "01/01/" & sFYear1
                    txtp2.Text = "31/03/" & sFYear1
                Else

                    txtp1.Text = "01/04/" & sFYear
                    txtp2.Text = "30/06/" & sFYear
                End If
            Else

                ' Up to 2009 the period covers the whole financial year, from 01/04 of sFYear to
                ' 31/03 of sFYear1.
                txtp1.Text = "01/04/" & sFYear
                txtp2.Text = "31/03/" & sFYear1
            End If
            ' formload becomes True only at this point, so the section and month assignments below
            ' can reach FillGrid through their change handlers.
            formload = True
            Combosection.Text = frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text
            ' Setting the month index raises Combomonth_SelectedIndexChanged, which sets
            ' filtergrid from the text ("Yearly" gives False) and runs FillGrid. The explicit call
            ' below then fills the grid again with the same settings.
            Combomonth.SelectedIndex = 0
            FillGrid()

        End If
        Combosection.Text = frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text
        If frmAuthorisedReportInfo.chknewformat.Checked = True Then
            ' New-format mode prints at once by passing Load's sender and arguments to the button
            ' handler, which closes the form when it finishes.
            ToolStripButton1_Click(sender, e)
        End If
        Me.Text = "Form - " & gCurrentFormCode
    End Sub
#End Region
#Region "comboSereies"

    ''' <summary>
    ''' For a named series, Txtsr1 shows the next number: the second column of the series row plus
    ''' one, so a stored 41 shows 42. "None", or no matching row, hides and clears the box. A
    ''' non-numeric stored value fails Integer.Parse and ends in getErrorMsg.
    ''' </summary>
    Private Sub Comboseries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Comboseries.SelectedIndexChanged
        Try
            If Comboseries.Text = "None" Then
                Txtsr1.Visible = False
                Txtsr1.Text = ""

            Else
                dr = rp.getSeriesText(D_OrgCode, Comboseries.Text, "16A")
                If (dr.HasRows) Then
                    dr.Read()
                    Txtsr1.Visible = True
                    Txtsr1.Text = (Integer.Parse(dr(1).ToString) + 1).ToString
                Else
                    Txtsr1.Visible = False
                    Txtsr1.Text = ""


                End If
                dr.Close()
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
#End Region


#Region "fillgrid"
    ''' <summary>
    ''' Reloads the grid and the report tables for the current section and month. It first reads
    ''' every matching transaction into arrays. For each transaction it then adds a grid row, reads
    ''' the challan data, and inserts one detail row and one main row. Finally it writes the total
    ''' and the amount in words onto Main16A. It returns at once while formload is False.
    ''' </summary>
    Sub FillGrid()
        Dim amt As Double
        Dim da As String = ""
        Dim dp As String = ""
        If formload = True Then
            Dim sec As Section = New Section
            Dim month As Integer

            Try
                amt = 0
                DataGridView16A.Rows.Clear()
                ' The temporary tables are created before the FillTempDetail and FillTempMain
                ' inserts below write into them.
                rp16.CreateTempTable_16A(gCurrentFinyear)

                ' The yearly view reads every transaction of the section for the period. A chosen
                ' month uses a month-filtered query, which has a separate version from 2010.
                If filtergrid = False Then
                    Dim uplTable As String = sec.getDisplayMemFromValue("94C")
                    dr = rp16.getTranctionInfo1(empcode, Strings.Left(gCurrentFinyear, 4), Combosection.Text, gCurrentQuarter, SetAllQuarter, My.Settings.gCurrentOrgID, SectionSelectedONForm16A)

                Else
                    If (gCurrentFinyear > 2009) Then
                        dr = rp16.getTranctionInfo2010(empcode, Combosection.Text, Combomonth.Text, gCurrentFinyear, gCurrentQuarter, SetAllQuarter, My.Settings.gCurrentOrgID)

                    Else
                        dr = rp16.getTranctionInfo(empcode, Combosection.Text, Combomonth.Text, gCurrentFinyear, gCurrentQuarter, SetAllQuarter, My.Settings.gCurrentOrgID)
                    End If

                End If


                If (dr.HasRows) Then
                    ' The arrays start with two slots (indexes 0 and 1). After each row, utl grows
                    ' by one and every array is resized to upper bound utl+1, so there is always a
                    ' free slot for the next row: after three rows utl is 3 and the upper bound is
                    ' 4.
                    Dim chelanid(1) As String
                    Dim transactionid(1) As String
                    Dim incometax(1) As String
                    Dim surcharge(1) As String
                    Dim edu_tax(1) As String
                    Dim total(1) As String
                    Dim payamount(1) As String
                    Dim datepayment(1) As String
                    Dim utl As Integer = 0

                    ' All rows are buffered before any grid or database work. The per-transaction
                    ' queries below therefore run only after this reader has been read to the end.
                    While dr.Read
                        chelanid(utl) = dr("Challanid").ToString
                        transactionid(utl) = dr("Transactionid").ToString
                        ' From 2013, income tax is TDSAMTUSER, surcharge is SurchargeAmtUser (null
                        ' counts as 0), and edu_tax is ECAmtUser plus SHECAmtUser. Earlier years
                        ' also add the matching LessPres columns, each null counting as 0:
                        ' TDSAMTUSER 1000 with TDSAmtUserLessPres 200 gives 1200.
                        If gCurrentFinyear >= 2013 Then
                            incometax(utl) = (CDbl(dr("TDSAMTUSER").ToString())).ToString
                            surcharge(utl) = (CDbl(IIf(IsDBNull(dr("SurchargeAmtUser")), 0.0, dr("SurchargeAmtUser")).ToString)).ToString
                            edu_tax(utl) = (CDbl(dr("ECAmtUser")) + CDbl(dr("SHECAmtUser"))).ToString
                        Else

                            incometax(utl) = (CDbl(dr("TDSAMTUSER").ToString()) + CDbl(IIf(IsDBNull(dr("TDSAmtUserLessPres")), 0.0, dr("TDSAmtUserLessPres")).ToString())).ToString
                            surcharge(utl) = (CDbl(IIf(IsDBNull(dr("SurAmtUserLessPres")), 0.0, dr("SurAmtUserLessPres")).ToString()) + CDbl(dr("SurchargeAmtUser").ToString())).ToString
                            edu_tax(utl) = (CDbl(dr("ECAmtUser")) + CDbl(IIf(IsDBNull(dr("SHECAmtUserLessPres")), 0.0, dr("SHECAmtUserLessPres"))) + CDbl(IIf(IsDBNull(dr("EcessAmtUserLessPres")), 0.0, dr("EcessAmtUserLessPres"))) + CDbl(dr("SHECAmtUser"))).ToString
                        End If
                        total(utl) = (CDbl(dr("TotalTaxdeposited").ToString())).ToString

                        payamount(utl) = (CDbl(dr("PaymentAmount").ToString())).ToString
                        ' The paid date is round-tripped through CDate, so its text follows the
                        ' current culture. The grid shows its first 10 characters.
                        datepayment(utl) = CStr(CDate(Convert.ToString(dr("DateAmountPaid"))))
                        utl = utl + 1
                        ReDim Preserve transactionid(utl + 1)
                        ReDim Preserve chelanid(utl + 1)
                        ReDim Preserve incometax(utl + 1)
                        ReDim Preserve surcharge(utl + 1)
                        ReDim Preserve edu_tax(utl + 1)
                        ReDim Preserve total(utl + 1)
                        ReDim Preserve payamount(utl + 1)
                        ReDim Preserve datepayment(utl + 1)
                    End While

                    ' c is the number of rows read. The second loop replays them in the order they
                    ' were read.
                    Dim c As Integer = utl
                    utl = 0
                    While (utl < c)
                        rowid = chelanid(utl)
                        tid = transactionid(utl)
                        IT = incometax(utl)
                        sur = surcharge(utl)
                        EC = edu_tax(utl)
                        tot = total(utl)
                        PA = payamount(utl)
                        datepay = datepayment(utl)

                        DataGridView16A.Rows.AddNew()
                        DataGridView16A.Rows(DataGridView16A.Rows.Count - 1).Cells(2).Value = IT
                        DataGridView16A.Rows(DataGridView16A.Rows.Count - 1).Cells(3).Value = sur
                        DataGridView16A.Rows(DataGridView16A.Rows.Count - 1).Cells(4).Value = EC
                        DataGridView16A.Rows(DataGridView16A.Rows.Count - 1).Cells(5).Value = tot
                        DataGridView16A.Rows(DataGridView16A.Rows.Count - 1).Cells(0).Value = PA
                        DataGridView16A.Rows(DataGridView16A.Rows.Count - 1).Cells(1).Value = Strings.Left(datepay, 10)

                        ' amt is the running sum of TotalTaxdeposited. VB converts the text in tot
                        ' to a number for the addition. The total box is rewritten on every pass,
                        ' so it ends showing the full sum.
                        amt = amt + tot
                        txtTotalTaxDeposit.Text = amt.ToString
                        If filtergrid = False Then
                            ' The yearly view looks up challan data by transaction through
                            ' HeadEntrytax1. A month view uses HeadEntrytax2 with a financial-year
                            ' month number.
                            qs = ClsDLDataManager.ReturnQueryStr("HeadEntrytax1", D_OrgCode, sec.getValueFormCode(frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text), Strings.Left(gCurrentFinyear, 4), tid, "", False, "")
                        Else
                            ' The month name is parsed inside a fixed date string and turned into
                            ' a position in a year that starts in April: April (4) gives 1,
                            ' December (12) gives 9, January (1) gives 10 and March (3) gives 12.
                            month = DatePart(DateInterval.Month, Convert.ToDateTime("01" + " " + Combomonth.Text + " " + "09"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            If month >= 4 And month <= 12 Then
                                month = month - 3
                            ElseIf month <= 3 And month >= 1 Then
                                month = month + 9
                            End If

                            qs = ClsDLDataManager.ReturnQueryStr("HeadEntrytax2", D_OrgCode, sec.getValueFormCode(frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text), Strings.Left(gCurrentFinyear, 4), month.ToString, tid, False, "")
                        End If
                        dr1 = rp.getReader(qs)
                        ' Each challan row overwrites cheque, bankcode, datedep and chno and the
                        ' cells of the last grid row, so with several rows the last one read is
                        ' kept. ChequeNo is read only before 2013; from 2013, cheque keeps the
                        ' value it already holds.
                        While (dr1.Read())
                            With DataGridView16A
                                If gCurrentFinyear < 2013 Then cheque = dr1("ChequeNo").ToString
                                bankcode = Convert.ToString(dr1("BSRCode"))
                                datedep = CDate(Convert.ToString(dr1("DateDeposit")))
                                chno = dr1("ChallanNo").ToString
                                .Rows(.Rows.Count - 1).Cells(6).Value = cheque
                                .Rows(.Rows.Count - 1).Cells(7).Value = bankcode
                                .Rows(.Rows.Count - 1).Cells(8).Value = Strings.Left(datedep, 10)
                                .Rows(.Rows.Count - 1).Cells(9).Value = chno
                                .Rows(.Rows.Count - 1).Cells("Recpt24G").Value = Convert.ToString(dr1("Recpt24G"))
                                .Rows(.Rows.Count - 1).Cells("DDoseq").Value = Convert.ToString(dr1("DDoseq"))
                                .Rows(.Rows.Count - 1).Cells("BookEntry").Value = (dr1("BookEntry"))
                            End With
                        End While
                        dr1.Close()

                        ' da is the value list for one detail row. Text is quoted through SqlText,
                        ' amounts go through Val so empty text becomes 0, and BookEntry becomes 1
                        ' or 0. From 2010 it also carries Recpt24G and DDoseq, so its order must
                        ' match the columns FillTempDetail expects for that year.
                        If gCurrentFinyear > 2009 Then
                            da = "'" & SqlText(tid) & "'," & Val(Trim(PA)) & ",'" & SqlText(datepay) & "'," & Val(Trim(IT)) & "," & Val(Trim(sur)) & "," & Val(Trim(EC)) & "," & Val(Trim(tot)) & ",'" & SqlText(Trim(cheque)) & "','" & SqlText(Trim(bankcode)) & "','" & SqlText(datedep) & "','" & SqlText(Trim(chno)) & "','" & SqlText(Trim(DataGridView16A.Rows(DataGridView16A.Rows.Count - 1).Cells("Recpt24G").Value)) & "','" & SqlText(Trim(DataGridView16A.Rows(DataGridView16A.Rows.Count - 1).Cells("DDoseq").Value)) & "'," & CInt(IIf(DataGridView16A.Rows(DataGridView16A.Rows.Count - 1).Cells("BookEntry").Value, 1, 0))
                        Else
                            da = "'" & SqlText(tid) & "'," & Val(Trim(PA)) & ",'" & SqlText(datepay) & "'," & Val(Trim(IT)) & "," & Val(Trim(sur)) & "," & Val(Trim(EC)) & "," & Val(Trim(tot)) & ",'" & SqlText(Trim(cheque)) & "','" & SqlText(Trim(bankcode)) & "','" & SqlText(datedep) & "','" & SqlText(Trim(chno)) & "'," & CInt(IIf(DataGridView16A.Rows(DataGridView16A.Rows.Count - 1).Cells("BookEntry").Value, 1, 0))

                        End If
                        rp16.FillTempDetail(da, gCurrentFinyear)

                        ' For section 194J the nature-of-payment text is adjusted from the
                        ' transaction's Option1: "3" turns "194J" into "4JA", "4" turns it into
                        ' "4JB", and any other value leaves it unchanged. A failing lookup is
                        ' ignored and the text is used as it is.
                        Dim st As String = Trim(txtNP.Text)
                        Try
                            Dim multicode As String = ""
                            multicode = ClsDLDataManager.GetScalarValue("SELECT Option1 FROM DeducteeTransactions2013 WHERE Transactionid='" & SqlText(tid) & "'")
                            Select Case Combosection.Text
                                Case "194J"
                                    If multicode = "3" Then
                                        st = st.Replace("194J", "4JA")
                                    ElseIf multicode = "4" Then
                                        st = st.Replace("194J", "4JB")
                                    End If
                            End Select
                        Catch
                        End Try

                        ' dp is the value list for one main row: the header boxes, the period and
                        ' the acknowledgement numbers. From 2010 it adds organization, deductee,
                        ' year, section code, the running amt at this moment, TPid and the
                        ' quote-stripped SectionSelectedONForm16A.
                        If gCurrentFinyear > 2009 Then
                            dp = "'" & SqlText(tid) & "',' " & SqlText(Trim(Txtname.Text)) & "','" & SqlText(Trim(Txtaddress.Text)) & "','" & SqlText(Trim(txtTCircle.Text)) & "','" & SqlText(Trim(txtEname.Text)) & "','" & SqlText(Trim(txtEaddress.Text)) & "','" & SqlText(Trim(txtTAN.Text)) & "','" & SqlText(st) & "','" & SqlText(Trim(txtPAN.Text)) & "','" & SqlText(Trim(txtEPAN.Text)) & "','" & SqlText(Trim(txtPRes.Text)) & "','" & SqlText(Trim(txtDesignation.Text)) & "','" & SqlText(Trim(txtp1.Text)) & "','" & SqlText(Trim(txtp2.Text)) & "','" & SqlText(Trim(txtq1.Text)) & "','" & SqlText(Trim(txtq2.Text)) & "','" & SqlText(Trim(txtq3.Text)) & "','" & SqlText(Trim(txtdate.Text)) & "','" & SqlText(Trim(txtplace.Text)) & "','" & SqlText(Trim(txtq4.Text)) & "','" & SqlText(Trim(txtwords.Text)) & "','" & SqlText(Trim(My.Settings.gCurrentOrgID)) & "','" & SqlText(Trim(empcode)) & "','" & Trim(gCurrentFinyear) & "','" & SqlText(sec.getValueFormCode(frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text).Trim) & "'," & amt & ",'" & SqlText(TPid) & "'" & "," & "'" & SectionSelectedONForm16A.Replace("'", "") & "'"

                        Else
                            dp = "'" & SqlText(tid) & "',' " & SqlText(Trim(Txtname.Text)) & "','" & SqlText(Trim(Txtaddress.Text)) & "','" & SqlText(Trim(txtTCircle.Text)) & "','" & SqlText(Trim(txtEname.Text)) & "','" & SqlText(Trim(txtEaddress.Text)) & "','" & SqlText(Trim(txtTAN.Text)) & "','" & SqlText(st) & "','" & SqlText(Trim(txtPAN.Text)) & "','" & SqlText(Trim(txtEPAN.Text)) & "','" & SqlText(Trim(txtPRes.Text)) & "','" & SqlText(Trim(txtDesignation.Text)) & "','" & SqlText(Trim(txtp1.Text)) & "','" & SqlText(Trim(txtp2.Text)) & "','" & SqlText(Trim(txtq1.Text)) & "','" & SqlText(Trim(txtq2.Text)) & "','" & SqlText(Trim(txtq3.Text)) & "','" & SqlText(Trim(txtdate.Text)) & "','" & SqlText(Trim(txtplace.Text)) & "','" & SqlText(Trim(txtq4.Text)) & "','" & SqlText(Trim(txtwords.Text)) & "'" & ""
                        End If

                        rp16.FillTempMain(dp, gCurrentFinyear)
                        utl = utl + 1

                    End While
                End If
                dr.Close()

                'Update main table in database
                Dim tword As String
                ' The words are built from the final amt, and semicolons in CurrencyToWord's
                ' result are replaced with spaces.
                tword = CurrencyToWord(amt)
                txtwords.Text = tword.Replace(";", " ")

                ' Main rows were inserted with the running total at the moment of each insert.
                ' This update sets TotalDeposit and AmtinWords to the final values on every row
                ' for this organization, deductee, year, section and form code. With deposits of
                ' 1500 then 500, the rows first hold 1500 and 2000, and afterwards both hold 2000.
                Dim query As String
                query = "Update Main16A SET AmtinWords='" & SqlText(txtwords.Text) & "', TotalDeposit= " & amt & " WHERE Orgid = '" & SqlText(My.Settings.gCurrentOrgID) & "' AND  DeducteeId = '" & SqlText(empcode) & "'  and finyear = " & gCurrentFinyear & " AND SectionCode= '" & SqlText(sec.getValueFormCode(Combosection.Text)) & "' AND FormCode = " & SectionSelectedONForm16A & ""
                ClsDLDataManager.executequery(query, True)
            Catch ex As Exception
                Clslogger.LogInfo(ex)
                getErrorMsg()
            Finally

            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Prepares a value for embedding between single quotes in the SQL text built in this class.
    ''' Nothing becomes an empty string and each single quote is doubled, so a'b becomes a''b.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return If(value, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Deletes the Main16A rows, rebuilds the period boxes and inserts one main row for the
    ''' transaction in tid, taking the total from txtTotalTaxDeposit. The start year is read from
    ''' txtp1, so txtp1 must hold a dd/mm/yyyy date before the call. Exceptions are swallowed.
    ''' </summary>
    Private Sub update_report_data()
        Try
            Dim table As DataTable
            Dim createtable As Boolean = True
            table = ClsDLDataManager.GetDataBaseView("T")
            If table.Select("TABLE_NAME='Main16A'").Length >= 0 Then
                createtable = False
                rp16.ExecuteQuery("delete from Main16A")
            End If

            Dim year As String
            ' Takes characters 7 to 10 of the period start, so "01/04/2015" gives "2015". Shorter
            ' text throws, and the outer Catch absorbs it.
            year = txtp1.Text.Substring(6, 4)

            ' From 2010 the period is set by quarter, as in Load. Up to 2009 it is set by the
            ' month named in Combomonth, with January to March falling in the following calendar
            ' year.
            If gCurrentFinyear > 2009 Then
                If gCurrentQuarter = 1 Then

                    txtp1.Text = "01/04/" & sFYear
                    txtp2.Text = "30/06/" & sFYear

                ElseIf gCurrentQuarter = 2 Then

                    txtp1.Text = "01/07/" & sFYear
                    txtp2.Text = "30/09/" & sFYear
                ElseIf gCurrentQuarter = 3 Then

                    txtp1.Text = "01/10/" & sFYear
                    txtp2.Text = "31/12/" & sFYear
                ElseIf gCurrentQuarter = 4 Then

                    txtp1.Text = "01/01/" & sFYear1
                    txtp2.Text = "31/03/" & sFYear1
                End If
            Else
                If Combomonth.Text.ToLower = "april" Then
                    txtp1.Text = "01/04/" & year
                    txtp2.Text = "30/04/" & year
                ElseIf Combomonth.Text.ToLower = "may" Then
                    txtp1.Text = "01/05/" & year
                    txtp2.Text = "31/05/" & year
                ElseIf Combomonth.Text.ToLower = "june" Then
                    txtp1.Text = "01/06/" & year
                    txtp2.Text = "30/06/" & year
                ElseIf Combomonth.Text.ToLower = "july" Then
                    txtp1.Text = "01/07/" & year
                    txtp2.Text = "31/07/" & year
                ElseIf Combomonth.Text.ToLower = "august" Then
                    txtp1.Text = "01/08/" & year
                    txtp2.Text = "31/08/" & year
                ElseIf Combomonth.Text.ToLower = "september" Then
                    txtp1.Text = "01/09/" & year
                    txtp2.Text = "30/09/" & year
                ElseIf Combomonth.Text.ToLower = "october" Then
                    txtp1.Text = "01/10/" & year
                    txtp2.Text = "31/10/" & year
                ElseIf Combomonth.Text.ToLower = "november" Then
                    txtp1.Text = "01/11/" & year
                    txtp2.Text = "30/11/" & year
                ElseIf Combomonth.Text.ToLower = "december" Then
                    txtp1.Text = "01/12/" & year
                    txtp2.Text = "31/12/" & year
                ElseIf Combomonth.Text.ToLower = "january" Then
                    txtp1.Text = "01/01/" & CInt(year) + 1
                    txtp2.Text = "31/01/" & CInt(year) + 1
                ElseIf Combomonth.Text.ToLower = "february" Then
                    txtp1.Text = "01/02/" & CInt(year) + 1
                    txtp2.Text = "28/02/" & CInt(year) + 1
                ElseIf Combomonth.Text.ToLower = "march" Then
                    txtp1.Text = "01/03/" & CInt(year) + 1
                    txtp2.Text = "31/03/" & CInt(year) + 1
                ElseIf Combomonth.Text.ToLower = "yearly" Then
                    If gCurrentQuarter = 1 Then

                        txtp1.Text = "01/04/" & year
                        txtp2.Text = "30/06/" & year

                    ElseIf gCurrentQuarter = 2 Then

                        txtp1.Text = "01/07/" & year
                        txtp2.Text = "30/09/" & year
                    ElseIf gCurrentQuarter = 3 Then

                        txtp1.Text = "01/10/" & year
                        txtp2.Text = "31/12/" & year
                    ElseIf gCurrentQuarter = 4 Then

                        txtp1.Text = "01/1/" & year + 1
                        txtp2.Text = "31/03/" & year + 1
                    End If
                    txtp1.Text = "01/04/" & year
                    txtp2.Text = "31/03/" & CInt(year) + 1
                End If
            End If

            ' Applies the same 194J adjustment as FillGrid to the transaction left in tid.
            Dim st As String = Trim(txtNP.Text)

            Try
                Dim qs As String
                Dim multicode As String = ""
                qs = "SELECT Option1 FROM DeducteeTransactions2013 WHERE Transactionid='" & SqlText(tid) & "'"
                multicode = ClsDLDataManager.GetScalarValue(qs)
                Select Case Combosection.Text
                    Case "194J"
                        If multicode = "3" Then
                            st = st.Replace("194J", "4JA")
                        ElseIf multicode = "4" Then
                            st = st.Replace("194J", "4JB")
                        End If
                End Select
            Catch
            End Try
            'Main table data
            Dim q As String = ""

            ' Value list for the single main row. From 2010 the total comes from
            ' txtTotalTaxDeposit through Val, so empty or non-numeric text gives 0.
            If gCurrentFinyear > 2009 Then
                q = "'" & SqlText(tid) & "','" & SqlText(Trim(Txtname.Text)) & "','" & SqlText(Trim(Txtaddress.Text)) & "','" & SqlText(Trim(txtTCircle.Text)) & "','" & SqlText(Trim(txtEname.Text)) & "','" & SqlText(Trim(txtEaddress.Text)) & "','" & SqlText(Trim(txtTAN.Text)) & "','" & SqlText(st) & "','" & SqlText(Trim(txtPAN.Text)) & "','" & SqlText(Trim(txtEPAN.Text)) & "','" & SqlText(Trim(txtPRes.Text)) & "','" & SqlText(Trim(txtDesignation.Text)) & "','" & SqlText(Trim(txtp1.Text)) & "','" & SqlText(Trim(txtp2.Text)) & "','" & SqlText(Trim(txtq1.Text)) & "',''" & SqlText(Trim(txtq2.Text)) & "'','" & SqlText(Trim(txtq3.Text)) & "','" & SqlText(Trim(txtdate.Text)) & "','" & SqlText(Trim(txtplace.Text)) & "','" & SqlText(Trim(txtq4.Text)) & "','" & SqlText(Trim(txtwords.Text)) & "','" & SqlText(Trim(My.Settings.gCurrentOrgID)) & "','" & SqlText(Trim(empcode)) & "','" & Trim(gCurrentFinyear) & "','" & SqlText(sec.getValueFormCode(frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text).Trim) & "'," & Val(Trim(txtTotalTaxDeposit.Text)) & ",'" & SqlText(TPid) & "'" & "," & "'" & SectionSelectedONForm16A.Replace("'", "") & "'"
            Else
                q = "'" & SqlText(tid) & "','" & SqlText(Trim(Txtname.Text)) & "','" & SqlText(Trim(Txtaddress.Text)) & "','" & SqlText(Trim(txtTCircle.Text)) & "','" & SqlText(Trim(txtEname.Text)) & "','" & SqlText(Trim(txtEaddress.Text)) & "','" & SqlText(Trim(txtTAN.Text)) & "','" & SqlText(st) & "','" & SqlText(Trim(txtPAN.Text)) & "','" & SqlText(Trim(txtEPAN.Text)) & "','" & SqlText(Trim(txtPRes.Text)) & "','" & SqlText(Trim(txtDesignation.Text)) & "','" & SqlText(Trim(txtp1.Text)) & "','" & SqlText(Trim(txtp2.Text)) & "','" & SqlText(Trim(txtq1.Text)) & "','" & SqlText(Trim(txtq2.Text)) & "','" & SqlText(Trim(txtq3.Text)) & "','" & SqlText(Trim(txtdate.Text)) & "','" & SqlText(Trim(txtplace.Text)) & "','" & SqlText(Trim(txtq4.Text)) & "','" & SqlText(Trim(txtwords.Text)) & "'" & ""
            End If

            rp16.FillTempMain(q, gCurrentFinyear)
        Catch ex As Exception
        Finally
            dr.Close()
        End Try


    End Sub


    ''' <summary>
    ''' Reformats any text VB accepts as a date to dd/mm/yyyy, padding day and month to two digits
    ''' and the year to four, so 5 March 2014 becomes "05/03/2014". Parsing follows the current
    ''' culture. Text that is not a date returns empty, which is how the LostFocus handlers clear
    ''' bad input.
    ''' </summary>
    Function ddmmyyyy(ByVal v As String) As String
        If (IsDate(v)) Then
            Return Strings.Right("00" & DateAndTime.Day(CDate(v)), 2) & "/" & Strings.Right("00" & DateAndTime.Month(CDate(v)), 2) & "/" & Strings.Right("0000" & DateAndTime.Year(CDate(v)), 4)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Sets the period boxes to the first and last day of the named month in the current financial
    ''' year. Entries must read "April", "May", "June", "July" or "March" in full, or a three-letter
    ''' name for the other months, then a space and the year: "Aug 2015" or "Jan 2016" when sFYear
    ''' is 2015. Unmatched text leaves the boxes unchanged, and any exception is swallowed.
    ''' </summary>
    Sub MonthInfo(ByVal month As String)
        Try
            ' The year strings are rebuilt here, so MonthInfo does not depend on Load having set
            ' them.
            sFYear = Mid(gCurrentFinyear, 3, 2)
            sFYear = "20" & sFYear
            sFYear1 = (CInt(sFYear) + 1).ToString
            If month = "April " & sFYear Then
                txtp1.Text = "01/04/" & sFYear
                txtp2.Text = "30/04/" & sFYear

            ElseIf month = "May " & sFYear Then
                txtp1.Text = "01/05/" & sFYear
                txtp2.Text = "31/05/" & sFYear
            ElseIf month = "June " & sFYear Then
                txtp1.Text = "01/06/" & sFYear
                txtp2.Text = "30/06/" & sFYear
            ElseIf month = "July " & sFYear Then
                txtp1.Text = "01/07/" & sFYear
                txtp2.Text = "31/07/" & sFYear
            ElseIf month = "Aug " & sFYear Then
                txtp1.Text = "01/08/" & sFYear
                txtp2.Text = "31/08/" & sFYear
            ElseIf month = "Sep " & sFYear Then
                txtp1.Text = "01/09/" & sFYear
                txtp2.Text = "30/09/" & sFYear
            ElseIf month = "Oct " & sFYear Then
                txtp1.Text = "01/10/" & sFYear
                txtp2.Text = "31/10/" & sFYear
            ElseIf month = "Nov " & sFYear Then
                txtp1.Text = "01/11/" & sFYear
                txtp2.Text = "30/11/" & sFYear
            ElseIf month = "Dec " & sFYear Then
                txtp1.Text = "01/12/" & sFYear
                txtp2.Text = "31/12/" & sFYear
            ElseIf month = "Jan " & sFYear1 Then
                txtp1.Text = "01/01/" & sFYear1
                txtp2.Text = "31/01/" & sFYear1
            ElseIf month = "Feb " & sFYear1 Then

                ' February ends on the 29th when the following year divides by 4: "2016" gives
                ' 29/02/2016, while "2017" gives 28/02/2017.
                If (Convert.ToInt32(sFYear1) Mod 4 = 0) Then
                    txtp1.Text = "01/02/" & sFYear1
                    txtp2.Text = "29/02/" & sFYear1
                Else

                    txtp1.Text = "01/02/" & sFYear1
                    txtp2.Text = "28/02/" & sFYear1
                End If

            ElseIf month = "March " & sFYear1 Then
                txtp1.Text = "01/03/" & sFYear1
                txtp2.Text = "31/03/" & sFYear1
            End If
        Catch ex As Exception

        End Try

    End Sub

#Region "Tool Strip"
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Me.Close()
    End Sub
#End Region

#Region "toolStripButton1"

    ''' <summary>
    ''' Saves the acknowledgement numbers, updates the status, stores the series counter, then
    ''' prints or mails the report, drops the temporary tables and closes the form. Validation
    ''' guards only the acknowledgement save; the status, series and report steps after that block
    ''' run whatever it returns. Any exception ends in getErrorMsg and leaves the form open.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Try
            If validateAcknowledgementNumber() Then
                ' Stops before saving when no organization id is set in My.Settings.
                If Not Len(My.Settings.gCurrentOrgID.ToString) > 0 Then
                    getMessageBox("No Organization Selected to add Ackhnowledgment Number")
                    Exit Sub
                End If

                ' The return name is derived again from the form code and, for "16A", from the
                ' section combo. This list is shorter than Load's, so a section missing from both
                ' of its lists keeps the name Load chose.
                If gCurrentFormCode = "16/16AA" Then
                    AckFormName = "24Q"
                ElseIf gCurrentFormCode = "16A" Then
                    If Combosection.Text = "193" _
                    Or Combosection.Text = "194" _
                    Or Combosection.Text = "194A" _
                    Or Combosection.Text = "194B" _
                    Or Combosection.Text = "194BB" _
                    Or Combosection.Text = "194BP" _
                    Or Combosection.Text = "194BAP" _
                    Or Combosection.Text = "194C" _
                    Or Combosection.Text = "194D" _
                    Or Combosection.Text = "194EE" _
                    Or Combosection.Text = "194F" _
                    Or Combosection.Text = "194G" _
                    Or Combosection.Text = "194H" _
                    Or Combosection.Text = "194I" _
                    Or Combosection.Text = "194J" _
                    Or Combosection.Text = "194LA" Then
                        AckFormName = "26Q"
                    ElseIf Combosection.Text = "194E" _
                        Or Combosection.Text = "195" _
                        Or Combosection.Text = "196B" _
                        Or Combosection.Text = "196C" _
                        Or Combosection.Text = "196D" _
                        Or Combosection.Text = "196D(1A)" _
                        Or Combosection.Text = "194F" _
                        Or Combosection.Text = "194G" Then
                        AckFormName = "27Q"
                    End If
                End If
                If gCurrentFormCode = "27D" Then
                    AckFormName = "27EQ"

                ElseIf gCurrentFormCode = "27Q" Then
                    AckFormName = gCurrentFormCode
                End If

                D_OrgCode = My.Settings.gCurrentOrgID.ToString
                ' Each form code replaces the year's record by deleting it and then inserting all
                ' four trimmed boxes for this organization, return name and year. Only "16/16AA"
                ' passes the year through CInt first.
                If (gCurrentFormCode = "16/16AA") Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, CInt(Strings.Left(gCurrentFinyear, 4)).ToString)
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), CInt(Strings.Left(gCurrentFinyear, 4)).ToString, Trim(txtq1.Text), Trim(txtq2.Text), Trim(txtq3.Text), Trim(txtq4.Text))
                ElseIf (gCurrentFormCode = "16A") Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Strings.Left(gCurrentFinyear, 4), Trim(txtq1.Text), Trim(txtq2.Text), Trim(txtq3.Text), Trim(txtq4.Text))

                ElseIf (gCurrentFormCode = "26Q") Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Strings.Left(gCurrentFinyear, 4), Trim(txtq1.Text), Trim(txtq2.Text), Trim(txtq3.Text), Trim(txtq4.Text))
                ElseIf (gCurrentFormCode = "27Q") Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Strings.Left(gCurrentFinyear, 4), Trim(txtq1.Text), Trim(txtq2.Text), Trim(txtq3.Text), Trim(txtq4.Text))

                ElseIf (gCurrentFormCode = "27D") Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Strings.Left(gCurrentFinyear, 4), Trim(txtq1.Text), Trim(txtq2.Text), Trim(txtq3.Text), Trim(txtq4.Text))

                End If

                ' After saving, an empty fourth box gets the fixed notice, except in 2011 and
                ' 2012. This changes only the screen, because the save has already run.
                If txtq4.Text = String.Empty Then
                    If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                    Else
                        txtq4.Text = "Not available as the last quarterly statement is yet to be furnished"
                    End If
                End If

            End If
            D_OrgCode = My.Settings.gCurrentOrgID.ToString
            ' The status is updated with the section text from frmAnnualQuarterReturns and the
            ' start year of gCurrentFinyear.
            rp16.UpdateStatus(D_OrgCode, empcode, frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text, Strings.Left(gCurrentFinyear, 4))

            ' When a series is chosen, Txtsr1 must hold an integer, because the counter is stored
            ' as that number. Empty or non-numeric text throws, ends in getErrorMsg, and no report
            ' is produced.
            If Comboseries.Text <> "None" And Trim(Comboseries.Text) <> "" Then
                rp16.UpdateSeries16A(CInt(Txtsr1.Text), D_OrgCode, Comboseries.Text)
            End If
            ' The deductee id is kept in My.Settings, and SendMailCode's new-format path reads it
            ' back from there.
            My.Settings.G_DeducteeID = empcode
            If (frmAuthorisedReportInfo.sButtonName = "Email") Then
                SendMailCode()
            Else
                formreport16A.BringToFront()
                formreport16A.ShowDialog(Me)
            End If

            ' The temporary report tables are dropped after the report dialog closes or the mail
            ' step returns.
            rp16.dropTempTable_16A()
            rp16.droptemp_16A()
            Me.Close()
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
#End Region
#Region "SendMailCode"
    ''' <summary>
    ''' Produces a PDF of the report and mails it to the deductee. The old-format path builds a
    ''' dataset from get16Adata, writes its schema to XML\Formrpt16A.xml and loads an "old" report
    ''' file. The new-format path fills the temporary tables through FillTemp_16A and hands the
    ''' report to ExportPDF_sendEMail. Errors end in getErrorMsg.
    ''' </summary>
    Private Sub SendMailCode()
        Dim rp16 As New clsForm16A
        Dim Orgidstr As String

        Dim rptdoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Try
            Dim sec As New Section
            If Not frmAuthorisedReportInfo.chknewformat.Checked Then
                Dim allParams As New CrystalDecisions.Shared.ParameterFields
                Dim param As New CrystalDecisions.Shared.ParameterField
                Dim paramDiscreate As New CrystalDecisions.Shared.ParameterDiscreteValue
                Dim ds1 As New DataSet
                Dim t As DataTable = New DataTable()

                Orgidstr = My.Settings.gCurrentOrgID.ToString
                t = rp16.get16Adata("")
                ds1.Tables.Add(t)

                ' The schema file is rewritten on every send from the dataset's current table.
                ds1.WriteXmlSchema(Application.StartupPath + "\XML\Formrpt16A.xml")
                Dim rptfile As String
                If gCurrentFormCode = "27D" Then
                    rptfile = Application.StartupPath + "\Reports\form27Drptold.rpt"
                Else
                    rptfile = Application.StartupPath + "\Reports\form16Arptold.rpt"
                End If
                ' A missing report file raises an exception, which the Catch below turns into
                ' getErrorMsg.
                If Not File.Exists(rptfile) Then
                    Throw New Exception("Report File does not exist")
                End If
                rptdoc.Load(rptfile)
                Dim dtseries As New DataTable("TblSeries")
                Dim sericenum As String = String.Empty
                ' The printed series label is the series name, a space, "000" and the Printed16A
                ' counter, so series "S" with counter 7 gives "S 0007".
                dtseries = rp16.getSeries16A(Orgidstr, Comboseries.Text)
                If dtseries.Rows.Count > 0 Then
                    Dim numdr As Integer = Integer.Parse(dtseries.Rows(0).Item("Printed16A").ToString)
                    For i As Integer = 0 To t.Rows.Count - 1
                        sericenum = dtseries.Rows(0).Item("Series16A").ToString
                        sericenum = sericenum + " " + "000" & numdr
                    Next

                End If
                If gCurrentFormCode = "27D" Then
                    rptdoc.SetDataSource(ds1)
                    rptdoc.Refresh()
                    rptdoc.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, Application.StartupPath + "\ExportReport27D.pdf")
                    ' The PDF is written to a fixed file in the application folder, overwritten on
                    ' each send. It is mailed only when the deductee has an email id; otherwise a
                    ' message says none was found.
                    Dim email As String = getDeducteeEmailId(empcode)
                    If email.Length > 0 Then
                        If (sendMail(email, Application.StartupPath + "\ExportReport27D.pdf", "Report 27 D", False) = True) Then
                            ShowMessage("Email has been sent.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                    Else

                        ShowMessage("No Email id found. Please check again", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                    End If

                Else
                    rptdoc.DataDefinition.FormulaFields("series").Text = "'" & sericenum & "'"
                    rptdoc.SetDataSource(ds1)
                    rptdoc.Refresh()
                    ' The file name and mail subject include frmAnnualQuarterReturns.SelectedCode,
                    ' giving "ExportReport" plus the code plus ".pdf".
                    Dim chaalancode As String = frmAnnualQuarterReturns.SelectedCode
                    rptdoc.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, Application.StartupPath + "\ExportReport" + chaalancode + ".pdf")
                    Dim email As String = getDeducteeEmailId(empcode)
                    If email.Length > 0 Then
                        If (sendMail(email, Application.StartupPath + "\ExportReport" + chaalancode + ".pdf", chaalancode + "Report", False) = True) Then
                            ShowMessage("Email has been sent.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                    Else
                        ShowMessage("No Email id found. Please check again", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                    End If
                End If
            Else
                Dim rpNew16A As New clsForm16A
                Dim seriesvalue As String = ""
                Orgidstr = My.Settings.gCurrentOrgID
                Dim empid As String = My.Settings.G_DeducteeID

                ' The temporary tables for the new-format report are created before FillTemp_16A
                ' fills them.
                rpNew16A.createtemp_16A()
                If Comboseries.Text <> "None" Then
                    ' In this path the series counter is stored as Txtsr1, the same value
                    ' ToolStripButton1_Click has already stored. With Txtsr1 = 42 the counter
                    ' ends at 42, and the printed number is built from 42.
                    rpNew16A.UpdateSeries16A(CInt(Txtsr1.Text), Orgidstr, Comboseries.Text)
                    ' The printed label is the series name, a space, "000" and the number, so
                    ' series "A" with number 5 gives "A 0005".
                    seriesvalue = Comboseries.Text + " " + "000" & CInt(Txtsr1.Text)

                End If
                ' FillTemp_16A gets the responsible person from the first cell of the selected
                ' authorised row and the deductee id that ToolStripButton1_Click stored in
                ' My.Settings.
                rpNew16A.FillTemp_16A(Orgidstr, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, empid, Strings.Left(gCurrentFinyear, 4), "0", sec.getValueFormCode(Combosection.Text), gCurrentFormCode, "", 0, seriesvalue, "", "")
                Dim rptfile As String
                ' FormType "16A" selects form16Arpt.rpt and any other type selects
                ' form27DArpt.rpt. A missing file shows a message and returns without mailing.
                If frmAuthorisedReportInfo.FormType = "16A" Then
                    rptfile = Application.StartupPath & "/Reports/form16Arpt.rpt"
                Else
                    rptfile = Application.StartupPath & "/Reports/form27DArpt.rpt"
                End If

                If Not File.Exists(rptfile) Then
                    ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                rptdoc.Load(rptfile)
                ' Place and date go into the report formula fields as quoted literals, with single
                ' quotes doubled so the formula text parses.
                rptdoc.DataDefinition.FormulaFields("place").Text = "'" & Replace(frmAuthorisedReportInfo.txt24QPlace.Text, "'", "''") & "'"
                rptdoc.DataDefinition.FormulaFields("date").Text = "'" & Replace(frmAuthorisedReportInfo.txt24QDate.Text, "'", "''") & "'"
                If frmAuthorisedReportInfo.FormType = "16A" Then
                    ExportPDF_sendEMail(Application.StartupPath & "\ExportReport16A.pdf", "Report 16A", rptdoc, empcode)
                Else
                    ExportPDF_sendEMail(Application.StartupPath & "\ExportReport27D.pdf", "Report 27D", rptdoc, empcode)
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' When integeronly returns 0 for the typed character, the key is replaced with a null
    ''' character, so the text box does not receive it.
    ''' </summary>
    Private Sub Txtsr1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txtsr1.KeyPress
        Try
            Dim x As Integer = integeronly(Asc(e.KeyChar))
            If x = 0 Then
                e.KeyChar = ChrW(0)
            End If
        Catch ex As Exception
            getErrorMsg()

        End Try
    End Sub
    ''' <summary>
    ''' The period and date boxes are normalised on leaving: a date is reformatted to dd/mm/yyyy and
    ''' anything else is cleared.
    ''' </summary>
    Private Sub txtp1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtp1.LostFocus
        Dim v As String = txtp1.Text
        v = ddmmyyyy(v)
        txtp1.Text = v
    End Sub
    Private Sub txtp2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtp2.LostFocus
        Dim v As String = txtp2.Text
        v = ddmmyyyy(v)
        txtp2.Text = v
    End Sub
    Private Sub txtdate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdate.LostFocus
        Dim v As String = txtdate.Text
        v = ddmmyyyy(v)
        txtdate.Text = v
    End Sub
    ''' <summary>
    ''' "Yearly" clears the month filter and any other entry sets it. The grid reloads on every
    ''' selection change once formload is True.
    ''' </summary>
    Private Sub Combomonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combomonth.SelectedIndexChanged
        If Not Combomonth.Text = "Yearly" Then
            filtergrid = True
        Else
            filtergrid = False
        End If
        FillGrid()
    End Sub
    ''' <summary>
    ''' Reloads the months for the new section and refills the grid, but only after Load has set
    ''' formload True. formload is set False while the month index is reset, so the month handler's
    ''' FillGrid returns at once. It is then restored and FillGrid runs once for the new section.
    ''' </summary>
    Private Sub Combosection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combosection.SelectedIndexChanged

        If formload Then
            Dim sec As New Section
            dr = rp16.getMonthDetail(D_OrgCode, empcode, Strings.Left(gCurrentFinyear, 4), sec.getValueFormCode(Combosection.Text), gCurrentQuarter, SectionSelectedONForm16A)
            Combomonth.Items.Clear()
            Combomonth.Items.Add("Yearly")
            ' The month list is read only from an open reader; otherwise it keeps just "Yearly".
            If Not dr.IsClosed Then


                If (dr.HasRows) Then

                    While (dr.Read())
                        Combomonth.Items.Add(dr("DateAmountPaid1").ToString)
                    End While
                End If
            End If
            formload = False
            If AckFormName = "27EQ" Then
                ' Unlike Load, these lines keep the sub-clause suffixes in the nature-of-payment
                ' text.
                txtNP.Text = sec.getTextFormCode(Combosection.Text)
            Else
                txtNP.Text = sec.getTextFormCode(Combosection.Text)
            End If
            Combomonth.SelectedIndex = 0
            formload = True
            dr.Close()
            FillGrid()
        End If

    End Sub

    ''' <summary>
    ''' After InitializeComponent, the window gets the WS_EX_COMPOSITED extended style, so Windows
    ''' paints the form and its children together, double-buffered, which reduces flicker. Reading
    ''' Me.Handle creates the window handle at this point.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)

        ' The handler below cancels every opening of the command bar's customize menu, so that
        ' menu never appears.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening

    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Cancels the grid's context menu when it opens on a row header cell; other cells keep their
    ''' menu.
    ''' </summary>
    Private Sub DataGridView16A_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DataGridView16A.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Checks the acknowledgement boxes before they are saved. When gCurrentFinyear is above 2009
    ''' everything passes. Otherwise each box must be empty or numeric, and the fourth may also hold
    ''' the fixed notice. The first bad box shows a message, takes focus and returns False.
    ''' </summary>
    Private Function validateAcknowledgementNumber() As Boolean
        Try

            If gCurrentFinyear > 2009 Then
                Return True
            End If

            If Not IsNumeric(txtq1.Text.Trim()) And Not txtq1.Text.Trim() = "" Then
                getMessageBox("Invalid First Quarter Acknowledgement Number ")
                txtq1.Focus()
                Return False
            End If
            If Not IsNumeric(txtq2.Text.Trim()) And Not txtq2.Text.Trim() = "" Then
                getMessageBox("Invalid Second Quarter Acknowledgement Number ")
                txtq2.Focus()
                Return False
            End If
            If Not IsNumeric(txtq3.Text.Trim()) And Not txtq3.Text.Trim() = "" Then
                getMessageBox("Invalid Third Quarter Acknowledgement Number ")
                txtq3.Focus()
                Return False
            End If

            If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                If Not IsNumeric(txtq4.Text.Trim()) And Not txtq4.Text.Trim() = "" Then
                    getMessageBox("Invalid Fourth Quarter Acknowledgement Number ")
                    txtq4.Focus()
                    Return False
                End If
                Return True
            End If

            If Not IsNumeric(txtq4.Text.Trim()) And Not txtq4.Text.Trim() = "" And Not txtq4.Text.Trim() = "Not available as the last quarterly statement is yet to be furnished" Then
                getMessageBox("Invalid Fourth Quarter Acknowledgement Number ")
                txtq4.Focus()
                Return False
            End If

            Return True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            ' An exception during the checks is shown and logged, and it counts as a failed
            ' validation.
            Return False
        End Try
    End Function
End Class
