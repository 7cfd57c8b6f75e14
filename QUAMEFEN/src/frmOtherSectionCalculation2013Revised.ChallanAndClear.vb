' Loads a selected challan's deposit details into the form, fills the challan serial list, and
' resets entry controls between entries. FillChlnSerial binds cmbChlnSerial to the matching
' serials, with a leading blank row, and chooses a selection. It then calls GetChallanValue, which
' reads that challan's heads and shows the unallocated balance. Both methods share form-level
' fields such as TotAmount, TranTot, ChPenalty and ChallanAmountOnLoad. GetChallanValue needs the
' combo to be bound first so that SelectedValue holds the challan id. Option Compare Text makes
' the form-code and "192A" comparisons case-insensitive.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports TaxProfessional
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub GetChallanValue()
        Try
            ' The blank first row has empty text, so choosing it skips the whole load. Non-numeric
            ' text makes Long.Parse throw, and the Catch only logs it.
            If (Len(cmbChlnSerial.Text.ToString())) > 0 Then

                Dim ChallanDt As New DataTable
                Dim Totinttot As Double = 0

                Dim StrSqlChallan1 As String
                Dim ChallanSerialNumber As Long = Long.Parse(cmbChlnSerial.Text.ToString())

                ' Filters by both the displayed serial and the bound challan id. The intother
                ' column is interest plus others and is subtracted from the total later.
                StrSqlChallan1 = "SELECT HET.TotalAmount, HET.IncomeTax, HET.Surcharge, HET.EducationCess, " & _
                               "HET.SHEC, HET.Interest, HET.Others, HET.Penalty, HET.BSRCode, " & _
                               " HET.DateDeposit, HET.ChallanNo,HET.SectionCode,HET.ChallanID,HET.BookEntry , (interest+others) as intother FROM (HeadEntryTaxDepositRevised AS HET INNER JOIN " & _
                               "ChallanSerialRevised AS CTS ON HET.Challanid = CTS.ChallnID) where CTS.SerialNumber = " & ChallanSerialNumber.ToString() & _
                               " and HET.orgid='" & My.Settings.gCurrentOrgID & "' and HET.challanID = '" & cmbChlnSerial.SelectedValue & "'"

                ChallanDt = getTable(StrSqlChallan1, True, False)
                ' When no row matches, the form-level fields keep their values from the previous
                ' call, and those values are still shown below.
                If ChallanDt.Rows.Count > 0 Then

                    ' IIf evaluates both branches, and a NULL column becomes 0.
                    TotAmount = IIf(IsDBNull(ChallanDt.Rows(0)("TotalAmount")), 0, ChallanDt.Rows(0)("TotalAmount"))

                    ChTDS = IIf(IsDBNull(ChallanDt.Rows(0)("IncomeTax")), 0, ChallanDt.Rows(0)("IncomeTax"))
                    ChSurcharge = IIf(IsDBNull(ChallanDt.Rows(0)("Surcharge")), 0, ChallanDt.Rows(0)("Surcharge"))
                    ChEduCess = IIf(IsDBNull(ChallanDt.Rows(0)("EducationCess")), 0, ChallanDt.Rows(0)("EducationCess"))
                    ChSHEC = IIf(IsDBNull(ChallanDt.Rows(0)("SHEC")), 0, ChallanDt.Rows(0)("SHEC"))
                    ChInterest = IIf(IsDBNull(ChallanDt.Rows(0)("Interest")), 0, ChallanDt.Rows(0)("Interest"))
                    ChOthers = IIf(IsDBNull(ChallanDt.Rows(0)("Others")), 0, ChallanDt.Rows(0)("Others"))
                    ChPenalty = IIf(IsDBNull(ChallanDt.Rows(0)("Penalty")), 0, ChallanDt.Rows(0)("Penalty"))

                    ChBSRCode = IIf(IsDBNull(ChallanDt.Rows(0)("BSRCode")), 0, ChallanDt.Rows(0)("BSRCode"))
                    DateDeposit = IIf(IsDBNull(ChallanDt.Rows(0)("DateDeposit")), 0, ChallanDt.Rows(0)("DateDeposit"))
                    ChallanNum = IIf(IsDBNull(ChallanDt.Rows(0)("ChallanNo")), 0, ChallanDt.Rows(0)("ChallanNo"))

                    TdsAmount = Val(TextBox12.Text)
                    Bookentrygovt = ChallanDt.Rows(0)("Bookentry")

                    Totinttot = IIf(IsDBNull(ChallanDt.Rows(0)("intother")), 0, ChallanDt.Rows(0)("intother"))


                End If

                txtTotChlnAmount.Text = TotAmount

                Dim StrSqlChallan As String
                ' Sums the tax already allocated to this challan's deductee transactions for the
                ' current year and form code, excluding rows flagged 'D'.
                StrSqlChallan = "select sum(TotalTaxdeposited) from DeducteeTransactionsRevised dt inner join ChallanTranSerialRevised CTS on dt.transactionID = CTS.TransactionID and cts.challanid=dt.challanid where  dt.orgid = '" & My.Settings.gCurrentOrgID & "' and dt.challanid = '" & cmbChlnSerial.SelectedValue & "' AND dt.RECORDfLAG<>'D' and dt.finyear=" & gCurrentFinyear & " and dt.FormCode='" & gCurrentFormCode & " ' "

                ' Val turns a non-numeric result into 0.
                TranTot = Val(GetScalarValue(StrSqlChallan))

                Dim dblChallanAmount As Double = 0
                ' The balance is the total minus interest and others, the allocated tax, and the
                ' fee. Example: 10000 - 500 - 6000 - 200 = 3300.
                dblChallanAmount = CStr(Math.Round(TotAmount - Totinttot - TranTot - ChPenalty, 2)).ToUpper()

                ' A negative balance (over-allocated) is shown as 0.
                If dblChallanAmount < 0 Then
                    TxtChallanAmount.Text = 0
                Else

                    TxtChallanAmount.Text = dblChallanAmount
                End If

                txtBSR.Text = ChBSRCode
                txtDateDeposit.Text = DateDeposit
                txtTDSDetails.Text = Val(ChTDS) + Val(ChSurcharge) + Val(ChEduCess) + Val(ChSHEC)
                txtInerest.Text = ChInterest
                txtOthers.Text = ChOthers
                txtFees.Text = ChPenalty
                txtChallan.Text = ChallanNum
                ' ChallanAmountOnLoad holds the balance before the current entry's tax in
                ' TextBox12 is deducted. Example: with 3300 here and TextBox12 at 1000, the box
                ' shows 2300.
                ChallanAmountOnLoad = TxtChallanAmount.Text
                TxtChallanAmount.Text = Math.Round(Val(ChallanAmountOnLoad) - Val(TextBox12.Text), 2)
            End If

        Catch ex As Exception
            ' On any failure, controls filled before the error keep their new values.
            Clslogger.LogInfo(" Error GetChallanValue Sub routins in form FrfrmOtherSectionCalculation2013Revised ")
        End Try
    End Sub
    Private Sub FillChlnSerial()
        Try
            Dim strChSql As String = ""


            ' With no current challan, lists every active ('A') challan for the year, form,
            ' organisation and quarter. Otherwise only that challan is listed, with no flag
            ' filter. Both queries prepend a blank row through TOP 1 ... UNION ALL.
            If gCurrentChallan = "" Then
                strChSql = "SELECT TOP 1  '' AS SerialNumber,'' AS ChallnID FROM  HeadEntryTaxDepositRevised  UNION ALL " & _
                "SELECT DISTINCT CAST(CTR.SerialNumber AS varchar(12)) AS SerialNumber, HET.Challanid AS ChallnID " & _
                "FROM HeadEntryTaxDepositRevised HET INNER JOIN ChallanSerialRevised CTR ON CTR.ChallnID=HET.Challanid WHERE " & _
                "HET.FinYear = " & FinY & " AND HET.FormCode ='" & formcode & "' AND HET.Orgid = '" & My.Settings.gCurrentOrgID & _
                "' AND HET.ch_qtr = " & gCurrentQuarter & " AND Het.RecordFlag='A' "
            Else
                strChSql = "SELECT TOP 1  '' AS SerialNumber,'' AS ChallnID FROM  HeadEntryTaxDepositRevised  UNION ALL " & _
                 "SELECT DISTINCT CAST(CTR.SerialNumber AS varchar(12)) AS SerialNumber, HET.Challanid AS ChallnID " & _
                 "FROM HeadEntryTaxDepositRevised HET INNER JOIN ChallanSerialRevised CTR ON CTR.ChallnID=HET.Challanid WHERE " & _
                 "HET.FinYear = " & FinY & " AND HET.FormCode ='" & formcode & "' AND HET.Orgid = '" & My.Settings.gCurrentOrgID & _
                 "' AND HET.ch_qtr = " & gCurrentQuarter & " AND HET.Challanid='" & gCurrentChallan & "' "
            End If


            Dim ChlnSlDT As New DataTable
            ChlnSlDT = getTable(strChSql, True, False)

            If Not IsNothing(ChlnSlDT) Then
                If ChlnSlDT.Rows.Count > 0 Then
                    ' LoadType is True only while the data source and members are being assigned.
                    LoadType = True
                    cmbChlnSerial.DataSource = ChlnSlDT
                    cmbChlnSerial.DisplayMember = "SerialNumber"
                    cmbChlnSerial.ValueMember = "ChallnID"
                    LoadType = False


                    ' Index 0 is the blank row, and index 1 is the first real serial, the only one
                    ' when gCurrentChallan is set. If fewer than two rows exist, index 1 throws
                    ' and the Catch logs it.
                    If gCurrentChallan = "" Then
                        cmbChlnSerial.SelectedIndex = 0
                        ChallanSerialRevised = cmbChlnSerial.Text
                    Else
                        cmbChlnSerial.SelectedIndex = 1
                        ChallanSerialRevised = cmbChlnSerial.Text
                    End If

                End If
            End If


            ' Both paths reload the challan values. Only the non-transaction path enables the
            ' section combo and, unless SaveandNext is set, resets both selections.
            If FromTransactionRevised Then

                cmbChlnSerial.Text = ChallanSerialRevised
                GetChallanValue()

            Else
                cmbChlnSerial.Text = ChallanSerialRevised
                GetChallanValue()
                cmbOtherSectionCode.Enabled = True
                If Not SaveandNext Then
                    If gCurrentChallan = "" Then
                        cmbChlnSerial.SelectedIndex = 0
                    Else
                        cmbChlnSerial.SelectedIndex = 1
                    End If

                    ' When 192A is the first section and the chosen date is before 1 June 2015,
                    ' the second item is selected instead.
                    If cmbOtherSectionCode.Items(0).Text = "192A" And DateTimePicker1.Value < "01/06/2015" Then
                        cmbOtherSectionCode.SelectedIndex = 1
                    ElseIf gCurrentFinyear >= 2026 And gCurrentFormCode = "27Q" Then
                        cmbOtherSectionCode.SelectedIndex = 6
                    Else
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                End If
            End If

            ' For years from 2026 on, except 27EQ, cmbOtherSectionCode26 mirrors the main section
            ' combo's index.
            If gCurrentFinyear >= 2026 And gCurrentFormCode <> "27EQ" Then
                cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode.SelectedIndex
            End If

            ' Overwrites the value set in GetChallanValue with the displayed balance after the
            ' TextBox12 deduction.
            ChallanAmountOnLoad = Val(TxtChallanAmount.Text)
        Catch ex As Exception
            Clslogger.LogInfo(" Error FillChlnSerial Sub routins  FrfrmOtherSectionCalculation2013Revised ")
        End Try

    End Sub

    Friend Sub BlankControl()
        Try
            ' Any exception is swallowed silently, so a failed reset leaves the remaining controls
            ' untouched.
            Call clear(grpOtherRateTaxDeduction)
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
    ''' Rounds half up by adding 0.5 and flooring with Int. Example: 1.25 at one digit gives
    ''' Int(13)/10 = 1.3. For -1.25 it gives Int(-12)/10 = -1.2, so halves move toward positive
    ''' infinity.
    ''' </summary>
    Public Function GetRoundvalue(ByVal nvalue As Double, ByVal ndigits As Integer) As Double
        GetRoundvalue = Int(nvalue * (10 ^ ndigits) + 0.5) / (10 ^ ndigits)
    End Function

    ''' <summary>
    ''' Payment amounts reset to "0" and tax fields to blank. CheckBox2 and CheckBox3 are cleared
    ''' only for form 27Q.
    ''' </summary>
    Public Sub BlankControlAfterSave()
        TxtPaymentAmtA.Text = "0"
        TxtTDSPres.Text = ""
        TxtSurPres.Text = ""
        TxtECessPres.Text = ""
        TxtSHECPres.Text = ""
        TextBox12.Text = ""
        TxtPaymentAmt.Text = "0"
        chkSurchargeCheck.Checked = False
        If gCurrentFormCode = "27Q" Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        End If

        txtCertificateno197.Text = ""
        txtUniqAck15CA.Text = ""

        ' Clearing the selection with -1 is attempted first, and the first item is selected if
        ' that throws.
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

        ' Unlike the two combos above, this one is always reset to its first item.
        CmbtxtTdsDTaa.SelectedIndex = 0


    End Sub

End Class
