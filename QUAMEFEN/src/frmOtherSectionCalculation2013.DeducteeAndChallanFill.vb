' Fills the deductee and challan pickers for the other-section calculation form, works out how
' much of the chosen challan is still unallocated, and resets the input fields. FillDeductee binds
' three combos to one sorted deductee table, keeps that table in dttempDed and selects either the
' saved deductee or the first row. FillChlnSerial loads the challan serials for the current year,
' form, organisation and quarter. It then either reselects the saved serial and calls
' GetChallanValue, or clears the selection and picks a default section code. GetChallanValue
' writes its results into form-level fields (TotAmount, ChPenalty, TranTot, ChallanAmountOnLoad,
' BalAmount) that the rest of the form reads. Option Compare Text makes every string comparison
' here case-insensitive, so "24q" matches "24Q".
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FillDeductee()
        Try
            Clslogger.LogInfo("Entering fillDeductee Procedure")

            Dim dtDeductee As DataTable = New DataTable

            Dim sqlQuaryforDeductee As String = String.Empty
            ' The deductee type list passed to the query builder is "0,2" for form 24Q and "0,1"
            ' otherwise. From financial year 2021, when the current form code is 24Q, it widens to
            ' "0,1,2".
            Dim formCodeValue As String = IIf(formcode = "24Q", "0,2", "0,1")
            If gCurrentFinyear >= 2021 And gCurrentFormCode = "24Q" Then
                formCodeValue = "0,1,2"
            End If

            ' If the organisation's DeducteeActive row for this year has ShowAll = 1, the query is
            ' built with the "Active" argument. Any other result builds it with an empty argument
            ' instead.
            Dim strShowAll As String = ClsDLDataManager.GetScalarValue("select ShowAll from DeducteeActive where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' and ActiveYear=" & gCurrentFinyear)
            If strShowAll = "1" Then
                sqlQuaryforDeductee = ClsDLDataManager.ReturnQueryStr("DeducteeType", formCodeValue, My.Settings.gCurrentOrgID, "Active", gCurrentFinyear, "", False)
                dtDeductee = ClsDLDataManager.getTable(sqlQuaryforDeductee)
            Else
                sqlQuaryforDeductee = ClsDLDataManager.ReturnQueryStr("DeducteeType", formCodeValue, My.Settings.gCurrentOrgID, "", gCurrentFinyear, "", False)
                dtDeductee = ClsDLDataManager.getTable(sqlQuaryforDeductee)
            End If

            ' ToTable turns the view's sort into the table's real row order, so Rows(0) below is
            ' the deductee whose FirstName sorts first.
            dtDeductee.DefaultView.Sort = "FirstName"
            dtDeductee = dtDeductee.DefaultView.ToTable

            sqlQuaryforDeductee = ClsDLDataManager.ReturnQueryStr("DeducteeType", formCodeValue, My.Settings.gCurrentOrgID, "", gCurrentFinyear, "", False)

            ' dttempDed keeps this same table, and the contact lookup further down searches it.
            dttempDed = dtDeductee
            ssqlDed = ssqlDed

            Clslogger.LogInfo("Query is" & vbNewLine & sqlQuaryforDeductee)

            ' With no deductees, the combos and contact fields are left exactly as they were.
            If dtDeductee.Rows.Count > 0 Then

                Try
                    Me.CboDeducteeCode.DataSource = dtDeductee
                Catch ex As Exception
                    Me.CboDeducteeCode.DataSource = dtDeductee
                End Try
                Me.CboDeducteeCode.DisplayMember = "DeducteeCode"
                Me.CboDeducteeCode.ValueMember = "Deducteeid"

                Try
                    Me.CboDeDeducteeName.DataSource = dtDeductee
                Catch ex As Exception
                    Me.CboDeDeducteeName.DataSource = dtDeductee
                End Try
                Me.CboDeDeducteeName.DisplayMember = "FirstName"
                ' The name combo's value is the recipient type, not the deductee ID, so its
                ' SelectedValue cannot be used to identify the deductee.
                Me.CboDeDeducteeName.ValueMember = "RecptType"

                Try
                    Me.CboDeducteePAN.DataSource = dtDeductee
                Catch ex As Exception
                    Me.CboDeducteePAN.DataSource = dtDeductee
                End Try
                Me.CboDeducteePAN.DisplayMember = "PAN"
                Me.CboDeducteePAN.ValueMember = "DeducteeID"

                Me.CboDeducteeCode.SelectedValue = dtDeductee.Rows(0).Item("DeducteeID")

                ' A non-empty saved G_DeducteeID overrides the first-row default for both the
                ' transaction object and the code combo.
                If Len(My.Settings.G_DeducteeID.ToString) < 1 Then
                    ObjTransaction.Deducteeid = dtDeductee.Rows(0).Item("DeducteeID")
                    Me.CboDeducteeCode.SelectedValue = dtDeductee.Rows(0).Item("DeducteeID")
                Else
                    ObjTransaction.Deducteeid = My.Settings.G_DeducteeID
                    Me.CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                End If

                Dim drDeductee As DataRow
                ' Each matching row updates the PAN label on FrmTabMaster, the combo texts and
                ' RecptType1. The inner check compares the string forms of the two IDs.
                For Each drDeductee In dtDeductee.Select("Deducteeid='" & My.Settings.G_DeducteeID & "'")
                    If drDeductee.Item("Deducteeid").ToString = My.Settings.G_DeducteeID Then
                        FrmTabMaster.LblDeducteesPAN.Text = drDeductee.Item("PAN").ToString
                        Me.CboDeducteeCode.Text = drDeductee.Item("DeducteeCode").ToString
                        Me.CboDeDeducteeName.Text = drDeductee.Item("FirstName").ToString
                        ' Val followed by CInt turns a blank or non-numeric RecptType into 0
                        ' before the lookup.
                        RecptType1 = RepientType.GetRecptType(CInt(Val(drDeductee.Item("RecptType").ToString)))
                    End If
                Next

                Dim drcount() As DataRow
                Try
                    ' Looks up the deductee chosen above. If there is no matching row, drcount(0)
                    ' throws and the Catch clears the contact fields.
                    drcount = dttempDed.Select("[DeducteeID]='" & ObjTransaction.Deducteeid & "'")
                    ' A stored contact of "0" is shown as an empty box.
                    If drcount(0).Item("DedContact").ToString = "0" Then
                        txtDedContactNo.Text = String.Empty
                    Else
                        txtDedContactNo.Text = drcount(0).Item("DedContact").ToString
                    End If
                    txtDedAddress.Text = drcount(0).Item("DedAddress").ToString
                    txtDedEmailId.Text = drcount(0).Item("EmailId").ToString
                    txtDedTIN.Text = drcount(0).Item("DedTIN").ToString
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                    txtDedContactNo.Text = String.Empty
                    txtDedAddress.Text = String.Empty
                    txtDedEmailId.Text = String.Empty
                    txtDedTIN.Text = String.Empty
                End Try
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        Clslogger.LogInfo("Leaving fillDeductee Procedure")

    End Sub

    Private Sub GetChallanValue()
        Try
            ' Nothing is read or changed while the serial combo text is empty.
            If Len(cmbChlnSerial.Text.ToString) > 0 Then
                Dim dt As DataTable = New DataTable
                Dim PrevInt As Double = 0
                ' The text is reparsed as an integer, so "007" becomes "7". Non-numeric text
                ' throws, and the outer Catch only logs it.
                Dim chlnSerialNo As String = Integer.Parse(cmbChlnSerial.Text.ToString).ToString(System.Globalization.CultureInfo.InvariantCulture)
                Dim sqlchln As String = String.Empty
                sqlchln = "SELECT HET.TotalAmount, HET.IncomeTax, HET.Surcharge, HET.EducationCess, HET.SHEC, HET.Interest, HET.Others, HET.Penalty, "
                sqlchln = sqlchln & " HET.BSRCode,  HET.DateDeposit, HET.ChallanNo,HET.SectionCode,HET.ChallanID,HET.BookEntry,(interest+others) as intother "
                sqlchln = sqlchln & " FROM (HeadEntryTaxDeposit2013 AS HET INNER JOIN ChallanSerial AS CTS ON HET.Challanid = CTS.ChallnID) "
                sqlchln = sqlchln & " where CTS.SerialNumber = " & chlnSerialNo & " and HET.orgid='" & My.Settings.gCurrentOrgID & "' "
                sqlchln = sqlchln & " and HET.challanID = '" & IIf(cmbChlnSerial.SelectedValue = Nothing, "", cmbChlnSerial.SelectedValue) & "'"

                dt = ClsDLDataManager.getTable(sqlchln)

                ' When no challan row matches, TotAmount and the Ch* fields keep the values from
                ' the previous call, and those values still feed the balance below.
                If dt.Rows.Count > 0 Then

                    TotAmount = IIf(IsDBNull(dt.Rows(0).Item("TotalAmount")), 0, dt.Rows(0).Item("TotalAmount"))
                    ChTDS = IIf(IsDBNull(dt.Rows(0).Item("IncomeTax")), 0, dt.Rows(0).Item("IncomeTax"))
                    ChSurcharge = IIf(IsDBNull(dt.Rows(0).Item("Surcharge")), 0, dt.Rows(0).Item("Surcharge"))
                    ChEduCess = IIf(IsDBNull(dt.Rows(0).Item("EducationCess")), 0, dt.Rows(0).Item("EducationCess"))
                    ChSHEC = IIf(IsDBNull(dt.Rows(0).Item("SHEC")), 0, dt.Rows(0).Item("SHEC"))
                    ChInterest = IIf(IsDBNull(dt.Rows(0).Item("Interest")), 0, dt.Rows(0).Item("Interest"))
                    ChOthers = IIf(IsDBNull(dt.Rows(0).Item("Others")), 0, dt.Rows(0).Item("Others"))
                    ChPenalty = IIf(IsDBNull(dt.Rows(0).Item("Penalty")), 0, dt.Rows(0).Item("Penalty"))
                    ChBSRCode = IIf(IsDBNull(dt.Rows(0).Item("BSRCode")), 0, dt.Rows(0).Item("BSRCode"))
                    DateDeposit = IIf(IsDBNull(dt.Rows(0).Item("DateDeposit")), 0, dt.Rows(0).Item("DateDeposit"))
                    ChallanNum = IIf(IsDBNull(dt.Rows(0).Item("ChallanNo")), 0, dt.Rows(0).Item("ChallanNo"))

                    TdsAmount = Val(TextBox12.Text)
                    Bookentrygovt = dt.Rows(0).Item("Bookentry")
                    ' intother is interest plus others added in SQL. If either column is NULL the
                    ' sum is NULL, and it becomes 0 here.
                    PrevInt = IIf(IsDBNull(dt.Rows(0).Item("intother")), 0, dt.Rows(0).Item("intother"))

                End If
                txtTotChlnAmount.Text = TotAmount

                Dim Transactionsql As String = "select sum(TotalTaxdeposited) from DeducteeTransactions2013 dt inner join ChallanTranSerial CTS on dt.transactionID = CTS.TransactionID where CTS.ChallanSerial = " & chlnSerialNo & " and dt.orgid = '" & My.Settings.gCurrentOrgID & "' and dt.challanid = '" & cmbChlnSerial.SelectedValue & "'"
                ' This gets the transaction IDs linked to this challan serial and challan ID,
                ' which are then summed through a temp table.
                Transactionsql = "Select TransactionID  from ChallanTranSerial where ChallanSerial = " & chlnSerialNo & " and challanid = '" & cmbChlnSerial.SelectedValue & "'"
                Dim dtdeduct As New DataTable
                dtdeduct = ClsDLDataManager.getTable(Transactionsql)
                Dim Deductee_IDs As String = ""
                Try
                    ' Joins the IDs as a quoted list, for example 'T1','T2'. With no rows the
                    ' result is just two quotes.
                    Deductee_IDs = "'" & String.Join("','", dtdeduct.Rows.Cast(Of DataRow)().Select(Function(dr) Convert.ToString(dr.Item("TransactionID"))).ToList()) & "'"
                    Deductee_IDs = IIf(Deductee_IDs.Length > 0, Deductee_IDs, String.Empty)
                Catch ex As Exception

                End Try

                ' The temp table is dropped first because SELECT INTO fails if #TotalTemp already
                ' exists on the same connection from an earlier call.
                Transactionsql = "IF OBJECT_ID (N'tempdb..#TotalTemp', N'U') IS NOT NULL DROP TABLE #TotalTemp "
                ' All quotes are stripped so udfSplitString receives a plain list such as T1,T2
                ' and splits it on commas into Splitdata.
                Transactionsql = Transactionsql & "SELECT * INTO #TotalTemp FROM dbo.udfSplitString('" + Deductee_IDs.Replace("'", "") + "',',') "
                Transactionsql = Transactionsql & "SELECT SUM(TotalTaxdeposited)  FROM DeducteeTransactions2013 a INNER JOIN #TotalTemp b ON a.TransactionID=b.Splitdata "

                ' Val turns a non-numeric or empty scalar result into 0.
                TranTot = Val(ClsDLDataManager.GetScalarValue(Transactionsql))
                Dim n As Double
                n = 0
                ' The balance is total minus (interest+others) minus tax already allocated minus
                ' fee, rounded to roundingPoints places. Example: 10000 − 500 − 6000 − 200 = 3300.
                ' If the allocated tax were 9800, the result would be −500, and the box shows 0.
                n = CStr(Math.Round(TotAmount - PrevInt - TranTot - ChPenalty, roundingPoints)).ToUpper
                If n < 0 Then
                    TxtChallanAmount.Text = 0
                Else
                    TxtChallanAmount.Text = n
                End If

                txtBSR.Text = ChBSRCode
                txtDateDeposit.Text = DateDeposit
                ' The TDS details box shows income tax plus surcharge plus education cess plus
                ' SHEC.
                txtTDSDetails.Text = Val(ChTDS) + Val(ChSurcharge) + Val(ChEduCess) + Val(ChSHEC)
                txtInerest.Text = ChInterest
                txtOthers.Text = ChOthers
                txtFees.Text = ChPenalty
                txtChallan.Text = ChallanNum


                ' Both the on-load amount and the running balance start from the displayed
                ' balance.
                ChallanAmountOnLoad = TxtChallanAmount.Text
                BalAmount = TxtChallanAmount.Text
            End If
        Catch exp As Exception
            Clslogger.LogInfo(" Error GetChallanValue Sub routins in form FrfrmOtherSectionCalculation2013 ")
        End Try
    End Sub

    Private Sub FillChlnSerial()
        Try
            Dim sqlchln As String = String.Empty

            ' A blank row with SortOrder 0 comes first. It appears only when
            ' HeadEntryTaxDeposit2013 has at least one row. After it come the distinct serials,
            ' ordered by their integer value so 10 sorts after 9.
            sqlchln = "SELECT SerialNumber, ChallnID FROM " & _
                      "(SELECT TOP 1 '' AS SerialNumber, '' AS ChallnID, 0 AS SortOrder " & _
                      " FROM HeadEntryTaxDeposit2013 UNION ALL " & _
                        "SELECT DISTINCT CAST(CTR.SerialNumber AS VARCHAR(12)) AS SerialNumber, HET.Challanid AS ChallnID, CAST(CTR.SerialNumber AS INT) AS SortOrder " & _
                        "FROM HeadEntryTaxDeposit2013 HET INNER JOIN ChallanSerial CTR ON CTR.ChallnID = HET.Challanid WHERE HET.FinYear = " & FinY & " AND HET.FormCode =" & "'" & formcode & "'" & " AND HET.Orgid = '" & My.Settings.gCurrentOrgID & "'" & _
                            " AND HET.CH_Qtr = " & gCurrentQuarter & ") A ORDER BY SortOrder;"

            Dim VchDt As DataTable = New DataTable
            VchDt = ClsDLDataManager.getTable(sqlchln)
            If Not (IsNothing(VchDt)) Then
                If VchDt.Rows.Count > 0 Then
                    ' LoadType is True only while the data source and display/value members are
                    ' being assigned.
                    LoadType = True
                    Me.cmbChlnSerial.DataSource = VchDt
                    Me.cmbChlnSerial.DisplayMember = "SerialNumber"
                    Me.cmbChlnSerial.ValueMember = "ChallnID"
                    LoadType = False
                    Me.cmbChlnSerial.SelectedIndex = 0
                End If
            End If
            If FromTransaction = True Then
                ' Selects the entry whose text exactly equals ChallanSerial. If there is no such
                ' entry, it selects index 0, the blank row.
                Me.cmbChlnSerial.SelectedIndex = IIf(cmbChlnSerial.FindStringExact(ChallanSerial) = -1, 0, cmbChlnSerial.FindStringExact(ChallanSerial))
                GetChallanValue()
            Else
                Me.cmbChlnSerial.SelectedIndex = -1

                cmbOtherSectionCode.Enabled = True
                If SaveandNext = False Then
                    ' If the first section item is 192A and the picker date is earlier than the
                    ' cutoff in the condition, the second item is chosen instead.
                    If cmbOtherSectionCode.Items.Item(0).Text = "192A" And DateTimePicker1.Value < CDate("01/06/2015") Then
                        cmbOtherSectionCode.SelectedIndex = 1
                    Else
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                End If

            End If
            ' This resets ChallanAmountOnLoad from the box text via Val, which gives 0 when the
            ' box is empty.
            ChallanAmountOnLoad = Val(TxtChallanAmount.Text)
        Catch exp As Exception
            Clslogger.LogInfo(" Error FillChlnSerial Sub routins  FrfrmOtherSectionCalculation2013 ")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the other-rate group, the three checkboxes and the two certificate/acknowledgement
    ''' boxes, and puts the DTAA combo back on its first item. Any exception is ignored.
    ''' </summary>
    Friend Sub BlankControl()
        Try
            clear(Me.grpOtherRateTaxDeduction)
            chkSurchargeCheck.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False

            txtCertificateno197.Text = ""
            txtUniqAck15CA.Text = ""
            CmbtxtTdsDTaa.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rounds half up by scaling, adding 0.5 and taking Int. Example: 1.25 with 1 digit gives
    ''' Int(13)/10 = 1.3. Because Int floors, −1.25 gives Int(−12)/10 = −1.2.
    ''' </summary>
    Function GetRoundvalue(ByVal nvalue As Double, ByVal ndigits As Integer) As Double
        GetRoundvalue = Int(nvalue * (10 ^ ndigits) + 0.5) / (10 ^ ndigits)
    End Function
    ''' <summary>
    ''' Payment amounts are reset to "0" rather than empty. The 27Q checkboxes are cleared only for
    ''' form 27Q, and the country and nature combos fall back to index 0 if clearing the selection
    ''' throws.
    ''' </summary>
    Public Sub BlankControlAfterSave()
        TxtTDSPres.Text = ""
        TxtSurPres.Text = ""
        TxtECessPres.Text = ""
        TxtSHECPres.Text = ""
        TextBox12.Text = ""
        TxtPaymentAmt.Text = "0"
        TxtPaymentAmtA.Text = "0"
        TxtPaymentAmtB.Text = "0"
        chkSurchargeCheck.Checked = False
        If gCurrentFormCode = "27Q" Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        End If
        txtCertificateno197.Text = ""
        txtUniqAck15CA.Text = ""
        Try
            CmbtxtCountryremittance.SelectedIndex = -1
        Catch ex As Exception
            CmbtxtCountryremittance.SelectedIndex = 0
        End Try
        Try
            CmbtxtNatureRemittance.SelectedIndex = -1

        Catch ex As Exception
            CmbtxtNatureRemittance.SelectedIndex = 0
        End Try
        CmbtxtTdsDTaa.SelectedIndex = 0
    End Sub

End Class
