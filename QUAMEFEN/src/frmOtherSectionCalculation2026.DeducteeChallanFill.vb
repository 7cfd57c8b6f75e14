' Loads deductee and challan data into this form's combo boxes and text fields, and resets its
' input controls. FillDeductee fetches the deductee list for the allowed deductee types and binds
' it to the code, name and PAN combos. It then picks the current deductee (the saved setting or
' the first row) and fills the contact fields. FillChlnSerial fills the challan serial combo; when
' the form is opened from a transaction it selects that serial and calls GetChallanValue.
' GetChallanValue reads the challan's heads, sums the tax already allocated to its transactions
' and shows the remaining amount. Results are shared through form fields such as TotAmount,
' TranTot, ChallanAmountOnLoad and BalAmount.
Option Compare Text
Imports DataAccessLayer.ClsDLConnection
Imports DataAccessLayer.ClsDLDataManager
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FillDeductee()
        Try
            Clslogger.LogInfo("Entering fillDeductee Procedure")
            Dim dtdeductee As New DataTable
            Dim sSQL As String = String.Empty
            ' Form 24Q allows types "0,2" and any other form "0,1". From financial year 2021, when
            ' gCurrentFormCode is 24Q, all three are allowed. With Option Compare Text, "24q" also
            ' matches.
            Dim DedTypeCode As String = IIf(formcode = "24Q", "0,2", "0,1")
            If gCurrentFinyear >= 2021 And gCurrentFormCode = "24Q" Then
                DedTypeCode = "0,1,2"
            End If
            ' Per-organisation, per-year flag that is compared as the text "1".
            Dim ShowAllId As String = GetScalarValue("select ShowAll from DeducteeActive where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' and ActiveYear=" & gCurrentFinyear & "")
            ' The only difference between the branches is the fourth ReturnQueryStr argument:
            ' empty when ShowAll is not "1", and "Active" when it is.
            If ShowAllId <> "1" Then
                Dim sqlstr As String = ReturnQueryStr("DeducteeType", DedTypeCode, My.Settings.gCurrentOrgID, "", gCurrentFinyear, "", False, "")
                dtdeductee = getTable(sqlstr, True, False)
            Else
                Dim sqlstr As String = ReturnQueryStr("DeducteeType", DedTypeCode, My.Settings.gCurrentOrgID, "Active", gCurrentFinyear, "", False, "")
                dtdeductee = getTable(sqlstr, True, False)
            End If
            ' Sorting the default view and copying it back puts the rows in name order, so Rows(0)
            ' below is the alphabetically first deductee.
            dtdeductee.DefaultView.Sort = "FirstName"
            dtdeductee = dtdeductee.DefaultView.ToTable()
            sSQL = ReturnQueryStr("DeducteeType", DedTypeCode, My.Settings.gCurrentOrgID, "", gCurrentFinyear, "", False, "")
            ' dttempDed keeps the sorted table for the contact lookup further down.
            dttempDed = dtdeductee
            Me.ssqlDed = ssqlDed
            Clslogger.LogInfo("Query is" & vbCrLf & sSQL)
            ' An empty result leaves the combos and contact fields as they were.
            If dtdeductee.Rows.Count > 0 Then

                Try
                    CboDeducteeCode.DataSource = dtdeductee
                Catch ex As Exception
                    CboDeducteeCode.DataSource = dtdeductee
                End Try
                ' All three combos share one table. The code and PAN combos carry DeducteeID as
                ' their value, while the name combo carries RecptType.
                CboDeducteeCode.DisplayMember = "DeducteeCode"
                CboDeducteeCode.ValueMember = "Deducteeid"
                Try
                    CboDeDeducteeName.DataSource = dtdeductee
                Catch ex As Exception
                    CboDeDeducteeName.DataSource = dtdeductee
                End Try
                CboDeDeducteeName.DisplayMember = "FirstName"
                CboDeDeducteeName.ValueMember = "RecptType"
                Try
                    CboDeducteePAN.DataSource = dtdeductee
                Catch ex As Exception
                    CboDeducteePAN.DataSource = dtdeductee
                End Try
                CboDeducteePAN.DisplayMember = "PAN"
                CboDeducteePAN.ValueMember = "DeducteeID"

                CboDeducteeCode.SelectedValue = dtdeductee.Rows(0).Item("DeducteeID")

                ' With no saved deductee, the first row becomes the transaction's deductee.
                ' Otherwise the saved ID is used for both the transaction and the combo.
                If Len(My.Settings.G_DeducteeID.ToString) < 1 Then
                    ObjTransaction.Deducteeid = dtdeductee.Rows(0).Item("DeducteeID")
                    CboDeducteeCode.SelectedValue = dtdeductee.Rows(0).Item("DeducteeID")
                Else
                    ObjTransaction.Deducteeid = My.Settings.G_DeducteeID
                    CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                End If

                ' Copies PAN, code and name from the row matching the saved ID. RecptType goes
                ' through Val, so a non-numeric value is passed on as 0.
                For Each drdtransRCP As DataRow In dtdeductee.Select("Deducteeid='" & My.Settings.G_DeducteeID & "'")
                    If drdtransRCP("Deducteeid").ToString = My.Settings.G_DeducteeID Then
                        FrmTabMaster.LblDeducteesPAN.Text = drdtransRCP("PAN").ToString
                        CboDeducteeCode.Text = drdtransRCP("DeducteeCode").ToString
                        CboDeDeducteeName.Text = drdtransRCP("FirstName").ToString
                        RecptType1 = RepientType.GetRecptType(Val(drdtransRCP("RecptType").ToString))
                    End If
                Next

                ' dtDed(0) throws when the deductee is not in the table. The Catch then
                ' clears the contact fields.
                Try
                    ' The lookup uses ObjTransaction.Deducteeid, so it also follows the first-row
                    ' fallback above.
                    Dim dtDed As DataRow() = dttempDed.Select("[DeducteeID]='" & ObjTransaction.Deducteeid & "'")

                    ' A contact of "0" or empty blanks the field. Otherwise the ISD code and
                    ' number are joined, e.g. "91" and "9876543210" give "91-9876543210".
                    If dtDed(0)("DedContact").ToString = "0" Or String.IsNullOrEmpty(dtDed(0)("DedContact").ToString) Then
                        Me.txtDedContactNo.Text = String.Empty
                    Else
                        txtDedContactNo.Text = dtDed(0)("DedISDCode").ToString & "-" & dtDed(0)("DedContact").ToString
                    End If
                    Me.txtDedAddress.Text = dtDed(0)("DedAddress").ToString
                    Me.txtDedEmailId.Text = dtDed(0)("EmailId").ToString
                    Me.txtDedTIN.Text = dtDed(0)("DedTIN").ToString
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                    Me.txtDedContactNo.Text = String.Empty
                    Me.txtDedAddress.Text = String.Empty
                    Me.txtDedEmailId.Text = String.Empty
                    Me.txtDedTIN.Text = String.Empty
                End Try
            End If
        Catch ex As Exception
            ' Any other failure shows the general error message and is logged. The method still
            ' logs its exit.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        Clslogger.LogInfo("Leaving fillDeductee Procedure")
    End Sub

    Private Sub GetChallanValue()
        Try
            ' Nothing is loaded or changed while the serial combo shows no text, e.g. when the
            ' blank first row is selected.
            If Len(cmbChlnSerial.Text.ToString()) > 0 Then
                Dim DtChalnValue As New DataTable
                Dim interestOther As Double = 0
                Dim sSQL As String = String.Empty

                ' Reads the challan's tax heads for the selected challan ID and organisation. It
                ' also reads intother, the sum of interest and others, which is used in the
                ' remaining-amount formula.
                sSQL = "SELECT HET.TotalAmount, HET.IncomeTax, HET.Surcharge, HET.EducationCess, HET.SHEC, HET.Interest, HET.Others, HET.Penalty, "
                sSQL = sSQL & " HET.BSRCode,  HET.DateDeposit, HET.ChallanNo,HET.SectionCode,HET.ChallanID,HET.BookEntry,(interest+others) as intother "
                sSQL = sSQL & " FROM (HeadEntryTaxDeposit2013 AS HET INNER JOIN ChallanSerial AS CTS ON HET.Challanid = CTS.ChallnID) "
                sSQL = sSQL & " WHERE HET.orgid='" & My.Settings.gCurrentOrgID & "' "
                sSQL = sSQL & " and HET.challanID = '" & SqlText(cmbChlnSerial.SelectedValue) & "'"

                DtChalnValue = getTable(sSQL, True, False)
                ' With no matching row, the Ch* fields and TotAmount keep their previous values,
                ' so the controls below show the last challan's figures.
                If DtChalnValue.Rows.Count > 0 Then
                    ' Each DBNull head becomes 0 so the arithmetic below never meets a null.
                    TotAmount = IIf(IsDBNull(DtChalnValue.Rows(0)("TotalAmount")), 0, DtChalnValue.Rows(0)("TotalAmount"))
                    ChTDS = IIf(IsDBNull(DtChalnValue.Rows(0)("IncomeTax")), 0, DtChalnValue.Rows(0)("IncomeTax"))
                    ChSurcharge = IIf(IsDBNull(DtChalnValue.Rows(0)("Surcharge")), 0, DtChalnValue.Rows(0)("Surcharge"))
                    ChEduCess = IIf(IsDBNull(DtChalnValue.Rows(0)("EducationCess")), 0, DtChalnValue.Rows(0)("EducationCess"))
                    ChSHEC = IIf(IsDBNull(DtChalnValue.Rows(0)("SHEC")), 0, DtChalnValue.Rows(0)("SHEC"))
                    ChInterest = IIf(IsDBNull(DtChalnValue.Rows(0)("Interest")), 0, DtChalnValue.Rows(0)("Interest"))
                    ChOthers = IIf(IsDBNull(DtChalnValue.Rows(0)("Others")), 0, DtChalnValue.Rows(0)("Others"))
                    ChPenalty = IIf(IsDBNull(DtChalnValue.Rows(0)("Penalty")), 0, DtChalnValue.Rows(0)("Penalty"))
                    ChBSRCode = IIf(IsDBNull(DtChalnValue.Rows(0)("BSRCode")), 0, DtChalnValue.Rows(0)("BSRCode"))
                    DateDeposit = IIf(IsDBNull(DtChalnValue.Rows(0)("DateDeposit")), 0, DtChalnValue.Rows(0)("DateDeposit"))
                    ChallanNum = IIf(IsDBNull(DtChalnValue.Rows(0)("ChallanNo")), 0, DtChalnValue.Rows(0)("ChallanNo"))

                    ' The TDS amount comes from the form's text box, not from the challan. Val
                    ' gives 0 for empty or non-numeric text.
                    TdsAmount = Val(TextBox12.Text)
                    Bookentrygovt = DtChalnValue.Rows(0)("Bookentry")
                    interestOther = IIf(IsDBNull(DtChalnValue.Rows(0)("intother")), 0, DtChalnValue.Rows(0)("intother"))

                End If
                txtTotChlnAmount.Text = TotAmount
                ' A non-numeric serial throws here and ends in the Catch at the bottom.
                Dim chlnSerialNo As Long = Long.Parse(cmbChlnSerial.Text.ToString())
                sSQL = "select sum(TotalTaxdeposited) from DeducteeTransactions2013 dt inner join ChallanTranSerial CTS on dt.transactionID = CTS.TransactionID where CTS.ChallanSerial = " & chlnSerialNo & " and dt.orgid = '" & SqlText(My.Settings.gCurrentOrgID) & "' and dt.challanid = '" & SqlText(cmbChlnSerial.SelectedValue) & "'"

                ' Lists the transactions linked to this serial and challan.
                sSQL = "Select TransactionID  from ChallanTranSerial where ChallanSerial = " & chlnSerialNo & " and challanid = '" & SqlText(cmbChlnSerial.SelectedValue) & "'"

                Dim dtTrans As New DataTable
                dtTrans = getTable(sSQL, True, False)
                Dim transid As String = ""

                Try
                    ' Builds a quoted list, e.g. IDs 5 and 7 give "'5','7'".
                    transid = "'" + String.Join("','", dtTrans.Rows.Cast(Of DataRow)().[Select](Function(dr) Convert.ToString(dr("TransactionID"))).ToList()) + "'"
                    transid = IIf(transid.Length > 0, transid, String.Empty)
                Catch
                    'do nothing
                End Try

                sSQL = "IF OBJECT_ID (N'tempdb..#TotalTemp', N'U') IS NOT NULL DROP TABLE #TotalTemp "
                ' The quotes are stripped again, so "5,7" is split on commas into the temp table.
                ' The drop on the line above lets the batch run repeatedly on one connection.
                sSQL = sSQL & "SELECT * INTO #TotalTemp FROM dbo.udfSplitString('" & transid.Replace("'", "") & "',',') "
                sSQL = sSQL & "SELECT SUM(TotalTaxdeposited)  FROM DeducteeTransactions2013 a INNER JOIN #TotalTemp b ON a.TransactionID=b.Splitdata "


                ' TranTot is the tax already deposited against the listed transactions. Val turns
                ' a result with no leading number into 0.
                TranTot = Val(GetScalarValue(sSQL))

                Dim Interest_Others As Double = 0.0

                ' Remaining = total − (interest+others) − allocated tax − penalty, rounded to
                ' roundingPoints. E.g. 10000 − 200 − 6000 − 300 = 3500.
                Interest_Others = CType(CStr(Math.Round(TotAmount - (interestOther) - TranTot - ChPenalty, roundingPoints)).ToUpper, Double)

                ' An over-allocated challan shows 0 rather than a negative amount.
                If Interest_Others < 0.0 Then
                    TxtChallanAmount.Text = 0
                Else
                    TxtChallanAmount.Text = Interest_Others
                End If

                txtBSR.Text = ChBSRCode
                txtDateDeposit.Text = DateDeposit
                ' TDS details is the sum of tax, surcharge, education cess and SHEC.
                txtTDSDetails.Text = Val(ChTDS) + Val(ChSurcharge) + Val(ChEduCess) + Val(ChSHEC)
                txtInerest.Text = ChInterest
                txtOthers.Text = ChOthers
                txtFees.Text = ChPenalty
                txtChallan.Text = ChallanNum
                ' Both the on-load amount and the running balance start from the displayed
                ' remaining amount.
                ChallanAmountOnLoad = TxtChallanAmount.Text
                BalAmount = TxtChallanAmount.Text
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(" Error GetChallanValue Sub routins in form FrfrmOtherSectionCalculation2026 ")
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Doubles single quotes for SQL literals, e.g. O'Neil becomes O''Neil. Nothing becomes an
    ''' empty string through Convert.ToString.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub FillChlnSerial()
        '****Description   : This Function to Fill the ChallanSerial       
        Try
            ' The first union row is a blank placeholder with SortOrder 0. It is present only when
            ' HeadEntryTaxDeposit2013 has rows. It is followed by this year, form, organisation
            ' and quarter's distinct serials, ordered numerically.
            Dim strSql As String = "SELECT SerialNumber, ChallnID FROM (SELECT TOP 1 '' AS SerialNumber, '' AS ChallnID, 0 AS SortOrder  FROM HeadEntryTaxDeposit2013 UNION ALL SELECT DISTINCT CAST(CTR.SerialNumber AS VARCHAR(12)) AS SerialNumber, HET.Challanid AS ChallnID, CAST(CTR.SerialNumber AS INT) AS SortOrder FROM HeadEntryTaxDeposit2013 HET INNER JOIN ChallanSerial CTR ON CTR.ChallnID = HET.Challanid WHERE HET.FinYear = " & FinY & " AND HET.FormCode ='" & formcode & "' AND HET.Orgid = '" & My.Settings.gCurrentOrgID & "' AND HET.CH_Qtr = " & gCurrentQuarter & ") A ORDER BY SortOrder;"
            Dim dtChlnSerial As New DataTable
            dtChlnSerial = getTable(strSql, True, False)
            If Not IsNothing(dtChlnSerial) Then
                If dtChlnSerial.Rows.Count > 0 Then
                    ' LoadType is True only while the source and members are assigned. The
                    ' selection of index 0 happens after it is set back to False.
                    LoadType = True
                    cmbChlnSerial.DataSource = dtChlnSerial
                    cmbChlnSerial.DisplayMember = "SerialNumber"
                    cmbChlnSerial.ValueMember = "ChallnID"
                    LoadType = False
                    cmbChlnSerial.SelectedIndex = 0
                End If
            End If
            If FromTransaction = True Then
                ' An unknown ChallanSerial makes FindStringExact return −1, which falls back to
                ' index 0, the blank row. GetChallanValue then does nothing because the text is
                ' empty.
                cmbChlnSerial.SelectedIndex = IIf(cmbChlnSerial.FindStringExact(ChallanSerial) = -1, 0, cmbChlnSerial.FindStringExact(ChallanSerial))
                GetChallanValue()
            Else
                ' Without a source transaction, no serial is selected and the section code combo
                ' stays editable.
                cmbChlnSerial.SelectedIndex = -1
                cmbOtherSectionCode.Enabled = True
            End If
            ' Recomputed from the text box so it matches whatever GetChallanValue displayed, or 0
            ' if it displayed nothing.
            ChallanAmountOnLoad = Val(TxtChallanAmount.Text)
        Catch ex As Exception
            ' Failures are only logged; no message is shown.
            Clslogger.LogInfo(" Error FillChlnSerial Sub routins  FrfrmOtherSectionCalculation2026 ")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the other-rate group through clear, unchecks the check boxes and resets the DTAA
    ''' combo to its first item. Any exception is swallowed.
    ''' </summary>
    Friend Sub BlankControl()

        Try
            clear(grpOtherRateTaxDeduction)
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
    ''' Rounds half up by adding 0.5 and taking Int, which floors. E.g. 2.5 with 0 digits gives 3,
    ''' and −2.5 gives −2.
    ''' </summary>
    Public Function GetRoundvalue(ByVal nvalue As Double, ByVal ndigits As Integer) As Double

        Return Int(nvalue * (10 ^ ndigits) + 0.5) / (10 ^ ndigits)
    End Function

    ''' <summary>
    ''' Clears the rate and TDS fields. The three payment amounts are set to "0" rather than empty.
    ''' The two extra check boxes are cleared only for form 27Q.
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

        ' Clears each remittance combo. If setting −1 throws, it falls back to the first item.
        Try
            CmbtxtCountryremittance.SelectedIndex = -1
        Catch
            CmbtxtCountryremittance.SelectedIndex = 0
        End Try
        Try
            CmbtxtNatureRemittance.SelectedIndex = -1
        Catch
            CmbtxtNatureRemittance.SelectedIndex = 0
        End Try
        CmbtxtTdsDTaa.SelectedIndex = 0

    End Sub


End Class
