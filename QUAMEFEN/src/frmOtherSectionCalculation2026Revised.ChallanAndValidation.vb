' Loads a selected tax challan's amounts into the form, works out how much of it is still free,
' and fills the challan serial list that drives that load. FillChlnSerial binds the serial combo,
' picks the serial held in ChallanSerialRevised, and then calls GetChallanValue. GetChallanValue
' reads the challan and the active transactions booked against it, and sets the shared fields
' TotAmount, TranTot, ChallanAmountOnLoad and BalAmount along with the display boxes. The rest of
' the file clears controls, rounds values, checks the transaction object's amounts and rates
' before saving, and copies control values into ObjTransactionRevised. With Option Compare Text,
' string tests such as gCurrentFormCode = "27Q" ignore case.
Option Compare Text
Imports Telerik.WinControls
Imports System.ServiceProcess
Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Does nothing when the serial combo text is empty. Any exception is only logged, so a failure
    ''' partway through leaves the boxes and fields filled so far and the rest as they were.
    ''' </summary>
    Private Sub GetChallanValue()
        Try
            If Len(cmbChlnSerial.Text.ToString()) > 0 Then

                Dim dtChallan As New DataTable
                Dim TotalTaxDeposited As Double = 0


                Dim qry As String = String.Empty


                qry = "SELECT HET.TotalAmount, HET.IncomeTax, HET.Surcharge, HET.EducationCess, HET.SHEC, HET.Interest, HET.Others, HET.Penalty, "
                qry += " HET.BSRCode,  HET.DateDeposit, HET.ChallanNo,HET.SectionCode,HET.ChallanID,HET.BookEntry,(ISNULL(interest,0)+ISNULL(others,0)) as intother "
                qry += " FROM (HeadEntryTaxDepositRevised AS HET INNER JOIN ChallanSerialRevised AS CTS ON HET.Challanid = CTS.ChallnID) "
                ' Val keeps only the leading number of the combo text, so "12" gives 12. The
                ' challan ID test below uses an empty string when no value is selected.
                qry += " where CTS.SerialNumber = " & Val(cmbChlnSerial.Text.ToString()) & " and HET.orgid='" & My.Settings.gCurrentOrgID & "' "

                qry += " and HET.challanID = '" & IIf(cmbChlnSerial.SelectedValue = Nothing, "", cmbChlnSerial.SelectedValue) & "'"


                dtChallan = DataAccessLayer.ClsDLDataManager.getTable(qry, True, False)
                ' With no matching row, TotAmount and the Ch fields are reset to 0, and the boxes
                ' below are filled from them.
                If dtChallan.Rows.Count > 0 Then
                    TotAmount = IIf(IsDBNull(dtChallan.Rows(0).Item("TotalAmount")), 0, dtChallan.Rows(0).Item("TotalAmount"))
                    ChTDS = IIf(IsDBNull(dtChallan.Rows(0).Item("IncomeTax")), 0, dtChallan.Rows(0).Item("IncomeTax"))
                    ChSurcharge = IIf(IsDBNull(dtChallan.Rows(0).Item("Surcharge")), 0, dtChallan.Rows(0).Item("Surcharge"))
                    ChEduCess = IIf(IsDBNull(dtChallan.Rows(0).Item("EducationCess")), 0, dtChallan.Rows(0).Item("EducationCess"))
                    ChSHEC = IIf(IsDBNull(dtChallan.Rows(0).Item("SHEC")), 0, dtChallan.Rows(0).Item("SHEC"))
                    ChInterest = IIf(IsDBNull(dtChallan.Rows(0).Item("Interest")), 0, dtChallan.Rows(0).Item("Interest"))
                    ChOthers = IIf(IsDBNull(dtChallan.Rows(0).Item("Others")), 0, dtChallan.Rows(0).Item("Others"))
                    ChPenalty = IIf(IsDBNull(dtChallan.Rows(0).Item("Penalty")), 0, dtChallan.Rows(0).Item("Penalty"))
                    ChBSRCode = IIf(IsDBNull(dtChallan.Rows(0).Item("BSRCode")), 0, dtChallan.Rows(0).Item("BSRCode"))
                    DateDeposit = IIf(IsDBNull(dtChallan.Rows(0).Item("DateDeposit")), 0, dtChallan.Rows(0).Item("DateDeposit"))
                    ChallanNum = IIf(IsDBNull(dtChallan.Rows(0).Item("ChallanNo")), 0, dtChallan.Rows(0).Item("ChallanNo"))
                    ' TdsAmount and Bookentrygovt are set only when a row is found. The else
                    ' branch leaves both at their previous values.
                    TdsAmount = Val(TextBox12.Text)
                    Bookentrygovt = dtChallan.Rows(0).Item("Bookentry")

                    ' A NULL Interest or Others counts as 0 in the sum, so only that part is
                    ' treated as 0.
                    TotalTaxDeposited = IIf(IsDBNull(dtChallan.Rows(0).Item("intother")), 0, dtChallan.Rows(0).Item("intother"))

                Else
                    TotAmount = 0
                    ChTDS = 0
                    ChSurcharge = 0
                    ChEduCess = 0
                    ChSHEC = 0
                    ChInterest = 0
                    ChOthers = 0
                    ChPenalty = 0
                    ChBSRCode = 0
                    DateDeposit = 0
                    ChallanNum = 0
                End If
                ' The challan's gross total is shown even when the free balance below works out to
                ' zero.
                txtTotChlnAmount.Text = TotAmount

                qry = "SELECT ISNULL(SUM(TotalTaxdeposited),0) AS TotalTaxdeposited FROM DeducteeTransactionsRevised dt INNER JOIN ChallanTranSerialRevised CTS on dt.transactionID = CTS.TransactionID"
                qry += " WHERE CTS.ChallanSerial = " & Val(cmbChlnSerial.Text.ToString()) & " AND dt.orgid = '" & My.Settings.gCurrentOrgID & "' AND dt.challanid = '" & cmbChlnSerial.SelectedValue & "' AND RecordFlag<>'D' "

                ' Lists only the transactions under this serial and challan whose RecordFlag is
                ' not 'D', so deleted rows take no share of the challan.
                qry = "Select CTS.TransactionID  from ChallanTranSerialRevised CTS INNER JOIN DeducteeTransactionsRevised CTR ON CTS.ChallanID = CTR.Challanid AND CTS.TransactionID = CTR.Transactionid AND CTR.RecordFlag<>'D' WHERE CTS.ChallanSerial = '" & cmbChlnSerial.Text.ToString().Replace("'", "''") & "' AND CTR.Challanid='" & cmbChlnSerial.SelectedValue & "'"
                Dim activeTrans As DataTable
                activeTrans = New DataTable

                activeTrans = DataAccessLayer.ClsDLDataManager.getTable(qry, True, False)
                Dim TransactionIDlist As String

                TransactionIDlist = ""

                Try
                    ' Rows T1 and T2 give "'T1','T2'". With no rows the join is empty and the list
                    ' is just two quote marks. Any error while building it is ignored and leaves
                    ' the list empty.
                    TransactionIDlist = "'" & String.Join("','", (From dr As DataRow In activeTrans.Rows Select Convert.ToString(dr("TransactionID"))).ToList()) & "'"
                    TransactionIDlist = IIf(TransactionIDlist.Length > 0, TransactionIDlist, String.Empty)
                Catch ex As Exception

                End Try
                qry = "IF OBJECT_ID (N'tempdb..#TotalTemp', N'U') IS NOT NULL DROP TABLE #TotalTemp "
                ' Quotes are stripped before the list goes to udfSplitString, so "'T1','T2'"
                ' becomes "T1,T2", split on commas into #TotalTemp. Any earlier #TotalTemp is
                ' dropped first so the batch can run again on the same connection.
                qry += "SELECT * INTO #TotalTemp FROM dbo.udfSplitString('" & TransactionIDlist.Replace("'", "") & "',',') "
                qry += "SELECT SUM(TotalTaxdeposited)  FROM DeducteeTransactionsRevised a INNER JOIN #TotalTemp b ON a.TransactionID=b.Splitdata "

                ' TranTot is the sum of tax already deposited by the active transactions under
                ' this challan.
                TranTot = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue(qry))
                Dim NewBal As Double = 0

                ' The balance is the total minus interest plus others, minus what the transactions
                ' use, minus the penalty, rounded to roundingPoints. For example, 10000 − (200 +
                ' 100) − 7000 − 500 gives 2200.
                NewBal = CStr(Math.Round((TotAmount - TotalTaxDeposited - TranTot - ChPenalty), roundingPoints)).ToUpper()
                ' When the challan is already used up, a negative balance shows as 0 rather than
                ' the overdraft.
                If NewBal < 0 Then
                    TxtChallanAmount.Text = 0
                Else
                    TxtChallanAmount.Text = NewBal
                End If

                txtBSR.Text = ChBSRCode
                txtDateDeposit.Text = DateDeposit
                ' Tax, surcharge, education cess and SHEC are added as numbers, so 1000 + 40 + 0 +
                ' 0 shows as 1040.
                txtTDSDetails.Text = Val(ChTDS) + Val(ChSurcharge) + Val(ChEduCess) + Val(ChSHEC)
                txtInerest.Text = ChInterest
                txtOthers.Text = ChOthers
                txtFees.Text = ChPenalty
                txtChallan.Text = ChallanNum
                ' Both fields take the balance that was just shown. They are therefore only
                ' current after this method has run.
                ChallanAmountOnLoad = TxtChallanAmount.Text
                BalAmount = TxtChallanAmount.Text

            End If
        Catch ex As Exception
            Clslogger.LogInfo(" Error GetChallanValue Sub routins in form FrfrmOtherSectionCalculation2026 ")
        End Try
    End Sub
    ''' <summary>
    ''' Binds the serial combo to the challans for the current financial year, form code,
    ''' organisation and quarter, then loads the chosen one. When ChallanSerialRevised is set, the
    ''' list is cut down to that serial.
    ''' </summary>
    Private Sub FillChlnSerial()
        Try
            Dim qry As String = ""
            If ChallanSerialRevised <> "" Then
                ' The first part adds a blank row, as long as HeadEntryTaxDepositRevised has any
                ' row. Serials are cast to text, so the blank sorts first and "10" sorts before
                ' "2".
                qry = "SELECT TOP 1  '' AS SerialNumber, '' AS ChallnID FROM  HeadEntryTaxDepositRevised UNION ALL SELECT DISTINCT CAST(CTR.SerialNumber AS varchar(12)) AS SerialNumber, HET.Challanid AS ChallnID" _
                                & " FROM HeadEntryTaxDepositRevised HET INNER JOIN ChallanSerialRevised CTR ON CTR.ChallnID=HET.Challanid" _
                               & " WHERE HET.FinYear = " & FinY & " AND HET.FormCode ='" & formcode & "' AND HET.Orgid = '" & My.Settings.gCurrentOrgID & "' AND HET.CH_QTR = " & gCurrentQuarter _
                                 & " AND CTR.SerialNumber='" & ChallanSerialRevised.Replace("'", "''") & "' ORDER BY SerialNumber"
            Else
                qry = "SELECT TOP 1  '' AS SerialNumber, '' AS ChallnID FROM  HeadEntryTaxDepositRevised UNION ALL SELECT DISTINCT CAST(CTR.SerialNumber AS varchar(12)) AS SerialNumber, HET.Challanid AS ChallnID" _
                                & " FROM HeadEntryTaxDepositRevised HET INNER JOIN ChallanSerialRevised CTR ON CTR.ChallnID=HET.Challanid" _
                               & " WHERE HET.FinYear = " & FinY & " AND HET.FormCode ='" & formcode & "' AND HET.Orgid = '" & My.Settings.gCurrentOrgID & "' AND HET.CH_QTR = " & gCurrentQuarter _
                                 & " ORDER BY SerialNumber"
            End If
            Dim dtChallan As New DataTable
            dtChallan = DataAccessLayer.ClsDLDataManager.getTable(qry, True, False)
            If Not IsNothing(dtChallan) Then
                If dtChallan.Rows.Count > 0 Then
                    ' LoadType is True only while the data source and the display and value
                    ' members are being set.
                    LoadType = True
                    cmbChlnSerial.DataSource = dtChallan
                    cmbChlnSerial.DisplayMember = "SerialNumber"
                    cmbChlnSerial.ValueMember = "ChallnID"
                    LoadType = False
                    cmbChlnSerial.SelectedIndex = 0
                End If
            End If
            If FromTransactionRevised = True Then
                ' Picks the row whose text exactly matches ChallanSerialRevised. With no match it
                ' falls back to index 0, which is the blank row when one was added.
                cmbChlnSerial.SelectedIndex = IIf(cmbChlnSerial.FindStringExact(Me.ChallanSerialRevised) = -1, 0, cmbChlnSerial.FindStringExact(Me.ChallanSerialRevised))
                Me.cmbChlnSerial.Text = Me.ChallanSerialRevised
                GetChallanValue()
            Else
                ' This branch differs from the one above only in that the section code combo is
                ' enabled here.
                Me.cmbOtherSectionCode.Enabled = True
                cmbChlnSerial.SelectedIndex = IIf(cmbChlnSerial.FindStringExact(Me.ChallanSerialRevised) = -1, 0, cmbChlnSerial.FindStringExact(Me.ChallanSerialRevised))
                Me.cmbChlnSerial.Text = Me.ChallanSerialRevised
                GetChallanValue()
            End If
            ChallanAmountOnLoad = Val(TxtChallanAmount.Text)
            ' From financial year 2026 on, except for form 27EQ, the second section combo mirrors
            ' the first by index. This only works if both combos list their sections in the same
            ' order.
            If gCurrentFinyear >= 2026 And gCurrentFormCode <> "27EQ" Then
                cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode.SelectedIndex
            End If

            ' Stores the loaded balance as a number, after GetChallanValue has already stored it
            ' as text.
            ChallanAmountOnLoad = Val(TxtChallanAmount.Text)
        Catch ex As Exception
            Clslogger.LogInfo(" Error FillChlnSerial Sub routins  FrfrmOtherSectionCalculation2026 ")
        End Try
    End Sub
    ''' <summary>
    ''' Resets the other-rate deduction group, the surcharge check boxes, the 197 certificate
    ''' number, the 15CA acknowledgement and the DTAA choice. An exception is swallowed, so the
    ''' steps after a failing one are skipped without notice.
    ''' </summary>
    Friend Sub BlankControl()
        Try
            clear(grpOtherRateTaxDeduction)
            chkSurchargeCheck.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False

            Me.txtCertificateno197.Text = ""
            Me.txtUniqAck15CA.Text = ""
            CmbtxtTdsDTaa.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rounds half up by scaling, flooring and scaling back. For example, 12.346 with 2 digits
    ''' gives Int(1234.6 + 0.5) / 100 = 12.35. Because Int floors, halves of negative values go
    ''' toward zero: −2.5 with 0 digits gives Int(−2.0) = −2.
    ''' </summary>
    Public Function GetRoundvalue(ByVal nvalue As Double, ByVal ndigits As Integer) As Double
        Dim pow As Double
        pow = System.Math.Pow(10, ndigits)
        GetRoundvalue = Int(nvalue * pow + 0.5) / pow
    End Function

    ''' <summary>
    ''' Clears the per-transaction amount boxes after a save but keeps the challan and section
    ''' choices. The payment boxes are set to "0" rather than emptied.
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
        Me.chkSurchargeCheck.Checked = False
        ' The two surcharge check boxes are cleared only for form 27Q.
        If gCurrentFormCode = "27Q" Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        End If

        Me.txtCertificateno197.Text = ""
        Me.txtUniqAck15CA.Text = ""

        Try
            ' Tries to clear the selection. If the control rejects −1, it selects the first entry
            ' instead.
            CmbtxtCountryremittance.SelectedIndex = -1
        Catch ex As Exception
            CmbtxtCountryremittance.SelectedIndex = 0

        End Try
        Try
            Me.CmbtxtNatureRemittance.SelectedIndex = -1
        Catch ex As Exception
            CmbtxtNatureRemittance.SelectedIndex = 0

        End Try

        CmbtxtTdsDTaa.SelectedIndex = 0


    End Sub
    ''' <summary>
    ''' Runs the checks in order on ObjTransactionRevised. The first one that fails shows its
    ''' message and returns False, and the later checks are skipped. Since the result is set to True
    ''' first, an exception is only reported and logged, and the function then returns True.
    ''' </summary>
    Private Function validTrans() As Boolean
        Try
            validTrans = True
            If ObjTransactionRevised.PaymentAmount < ObjTransactionRevised.TotalTaxDeductedorCollected Then
                ShowMessage("Payment amount could not be less then Total tax Deducted or collected", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            If ObjTransactionRevised.PaymentAmount < ObjTransactionRevised.AmtTaxDeductedPresRate Then
                ShowMessage("Amount on which tax deducted  Should Greater then  Amount Deducted at Prescribe Rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            ' The four checks below compare the tax, surcharge, cess and SHEC amounts against the
            ' amount on which tax was deducted at less than the prescribed rate.
            If ObjTransactionRevised.AmtTaxDeductedLessPresRate < ObjTransactionRevised.TDSAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then TDS Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            If ObjTransactionRevised.AmtTaxDeductedLessPresRate < ObjTransactionRevised.SurAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Surcharge Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            If ObjTransactionRevised.AmtTaxDeductedLessPresRate < ObjTransactionRevised.EcessAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Ecess Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            If ObjTransactionRevised.AmtTaxDeductedLessPresRate < ObjTransactionRevised.SHECAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Shec Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            ' The sum of the prescribed-rate percentages must not go over 100. For example, 30 +
            ' 10 + 4 + 0 = 44 passes, and exactly 100 also passes because the test is strictly
            ' greater.
            If 100 < ObjTransactionRevised.TDSRateUser + ObjTransactionRevised.SurchargeRateUser + ObjTransactionRevised.ECRateUser + ObjTransactionRevised.SHECRateUser Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            ' Repeats the limit with the less-than-prescribed rates added, so 44 plus 60 more
            ' would fail at 104.
            If 100 < ObjTransactionRevised.TDSRateUser + ObjTransactionRevised.SurchargeRateUser + ObjTransactionRevised.ECRateUser + ObjTransactionRevised.SHECRateUser + ObjTransactionRevised.TDSRateUserLessPres + ObjTransactionRevised.SurRateUserLessPres + ObjTransactionRevised.SHECRateUserLessPres + ObjTransactionRevised.EcessRateUserLessPres Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Function

    ''' <summary>
    ''' Copies section, payment and deduction dates, form code, financial year and surcharge flags
    ''' from the controls into ObjTransactionRevised. It has to run before validTrans reads that
    ''' object.
    ''' </summary>
    Private Sub SetAssingnobject()
        ObjTransactionRevised.SectionCode = cmbOtherSectionCode.SelectedValue
        ObjTransactionRevised.DateAmountPaid = DateTimePicker1.Value
        ObjTransactionRevised.DateTaxDeducted = DateTimePicker2.Value

        ObjTransactionRevised.FormCode = formcode '---18
        ObjTransactionRevised.Finyear = FinY '---19
        ObjTransactionRevised.SurchargeCheck = chkSurchargeCheck.Checked '---43

        ' CheckBox2 takes precedence. When it is checked, only SurCheck2 is written and SurCheck3
        ' keeps its earlier value. Both flags are set to False only when neither box is checked.
        If CheckBox2.Checked = True Then '---51
            ObjTransactionRevised.SurCheck2 = CheckBox2.Checked '---13
        ElseIf CheckBox3.Checked = True Then
            ObjTransactionRevised.SurCheck3 = CheckBox3.Checked
        Else
            ObjTransactionRevised.SurCheck2 = False '---13
            ObjTransactionRevised.SurCheck3 = False
        End If

    End Sub

    ''' <summary>
    ''' Applies only the surcharge flag rule from SetAssingnobject, leaving section, dates, form
    ''' code and year as they are on the object.
    ''' </summary>
    Private Sub SetAssingnobject194N()
        If CheckBox2.Checked = True Then '---51
            ObjTransactionRevised.SurCheck2 = CheckBox2.Checked '---13
        ElseIf CheckBox3.Checked = True Then
            ObjTransactionRevised.SurCheck3 = CheckBox3.Checked
        Else
            ObjTransactionRevised.SurCheck2 = False '---13
            ObjTransactionRevised.SurCheck3 = False
        End If

    End Sub


End Class
