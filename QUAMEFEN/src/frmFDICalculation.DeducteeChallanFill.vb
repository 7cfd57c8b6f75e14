' Fills the deductee and challan pickers of the TDS transaction form and works out how much of the
' chosen challan is still free to allocate. It also holds helpers for rounding, stacking controls
' and cess amounts, plus the two save buttons. FillChlnSerial binds the serial list with LoadType
' raised so the SelectedValueChanged handler stays idle. Later selections run GetChallanValue,
' which fills the challan text boxes and the form-level challan fields such as
' ChallanAmountOnLoad. FillDeductee binds the code, name and PAN combos to one sorted table.
' Option Compare Text makes the "=" string tests case-insensitive, so a form code of "24q" matches
' "24Q".
Option Compare Text

Partial Public Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Loads deductees of the types picked by form code, sorted by first name, into the three
    ''' deductee combos. It keeps the table in dttempDed and a query in ssqlDed for use elsewhere in
    ''' the form. Errors are shown through getErrorMsg and logged, not rethrown.
    ''' </summary>
    Private Sub FillDeductee()
        Try
            Clslogger.LogInfo("Entering fillDeductee Procedure")
            Dim dttemp As New DataTable
            Dim SSql As String = String.Empty
            Dim DeType As String
            ' Type list passed to the query builder: "0,2" for 24Q, "0,1" for every other form
            ' code.
            DeType = IIf(formcode = "24Q", "0,2", "0,1")
            Dim showall As String
            showall = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select ShowAll from DeducteeActive where Orgid='" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' and ActiveYear=" & CurrentFinyear & "")
            ' The "Active" filter and current year go to the query builder only when the org's
            ' ShowAll value for the year is "1"; any other value, or none, gives the plain type
            ' query.
            If showall <> "1" Then
                Dim str As String
                str = DataAccessLayer.ClsDLDataManager.ReturnQueryStr("DeducteeType", DeType, My.Settings.gCurrentOrgID, "", "", "", False, "")
                dttemp = DataAccessLayer.ClsDLDataManager.getTable(str, True, False)
            Else
                Dim str As String
                str = DataAccessLayer.ClsDLDataManager.ReturnQueryStr("DeducteeType", DeType, My.Settings.gCurrentOrgID, "Active", CurrentFinyear, "", False, "")
                dttemp = DataAccessLayer.ClsDLDataManager.getTable(str, True, False)
            End If
            ' ToTable copies the rows in sorted order, so row 0 below is the first deductee by
            ' name.
            dttemp.DefaultView.Sort = "FirstName"
            dttemp = dttemp.DefaultView.ToTable
            ' ssqlDed gets the query without the Active filter, whichever branch built the table.
            SSql = DataAccessLayer.ClsDLDataManager.ReturnQueryStr("DeducteeType", DeType, My.Settings.gCurrentOrgID, "", "", "", False, "")

            dttempDed = dttemp
            Me.ssqlDed = SSql
            Clslogger.LogInfo("Query is" & vbNewLine & SSql)
            If dttemp.Rows.Count > 0 Then
                ' Clearing all three sources first lets each combo be rebound cleanly to the new
                ' table.
                CboDeDeducteeName.DataSource = Nothing
                CboDeducteeCode.DataSource = Nothing
                CboDeducteePAN.DataSource = Nothing
                CboDeducteeCode.DataSource = dttemp
                CboDeducteeCode.DisplayMember = "DeducteeCode"
                CboDeducteeCode.ValueMember = "Deducteeid"
                CboDeDeducteeName.DataSource = dttemp
                CboDeDeducteeName.DisplayMember = "FirstName"
                ' The name combo's value is RecptType, not the deductee id, so its SelectedValue
                ' yields the receipt type.
                CboDeDeducteeName.ValueMember = "RecptType"
                CboDeducteePAN.DataSource = dttemp
                CboDeducteePAN.DisplayMember = "PAN"
                CboDeducteePAN.ValueMember = "DeducteeID"

                ' Selecting the first row and then clearing every index leaves all three combos
                ' blank on screen.
                CboDeducteeCode.SelectedValue = dttemp.Rows(0).Item("DeducteeID")
                CboDeDeducteeName.SelectedIndex = -1
                CboDeducteeCode.SelectedIndex = -1
                CboDeducteePAN.SelectedIndex = -1

                ' With an existing transaction row, its DeducteeID is set to the first deductee by
                ' name, and the code and PAN combos then select that deductee.
                If ObjTransaction.Rows.Count > 0 Then
                    ObjTransaction.Rows.Item(0).Item("DeducteeID") = dttemp.Rows(0).Item("DeducteeID")
                    CboDeducteeCode.SelectedValue = dttemp.Rows(0).Item("DeducteeID")
                    CboDeducteePAN.SelectedValue = dttemp.Rows(0).Item("DeducteeID")
                End If
                Try
                    If ObjTransaction.Rows.Count > 0 Then
                        Dim dr() As DataRow = dttempDed.Select("[DeducteeID]='" & ObjTransaction.Rows(0).Item("DeducteeID") & "'")
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
        Clslogger.LogInfo("Leaving fillDeductee Procedure")
    End Sub

    ''' <summary>
    ''' Reads the selected challan and shows its components and the amount still unallocated.
    ''' Remaining = TotalAmount − (Interest+Others) − tax already deposited by linked transactions −
    ''' Penalty, rounded to 2 places and floored at 0. Example: 10000 − 250 − 6000 − 100 = 3650.
    ''' Does nothing when the serial text is empty; errors are only logged.
    ''' </summary>
    Private Sub GetChallanValue()
        Try

            If Len(cmbChlnSerial.Text.ToString) > 0 Then
                Dim DtTemp As New DataTable
                Dim Sql As String = String.Empty
                Dim InterestOther As Double = 0

                Sql = "SELECT HET.TotalAmount, HET.IncomeTax, HET.Surcharge, HET.EducationCess, HET.SHEC, HET.Interest, HET.Others, HET.Penalty, "
                Sql = Sql & " HET.BSRCode,  HET.DateDeposit, HET.ChallanNo,HET.SectionCode,HET.ChallanID,HET.BookEntry,(interest+others) as intother "
                Sql = Sql & " FROM (HeadEntryTaxDeposit2013 AS HET INNER JOIN ChallanSerial AS CTS ON HET.Challanid = CTS.ChallnID) "
                Sql = Sql & " where CTS.SerialNumber = " & Val(cmbChlnSerial.Text.ToString) & " and HET.orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' "
                ' With no selected value, the challan id is matched against an empty string.
                Sql = Sql & " and HET.challanID = '" & IIf(cmbChlnSerial.SelectedValue = Nothing, "", Replace(Convert.ToString(cmbChlnSerial.SelectedValue), "'", "''")) & "'"
                Dim sqlstr As String = Sql
                Dim IsOpenConn As Boolean = True
                DtTemp = DataAccessLayer.ClsDLDataManager.getTable(sqlstr, IsOpenConn, False)
                If DtTemp.Rows.Count > 0 Then
                    ' Each missing (DBNull) column becomes 0 in the form-level field.
                    TotAmount = IIf(IsDBNull(DtTemp.Rows(0).Item("TotalAmount")), 0, DtTemp.Rows(0).Item("TotalAmount"))
                    ChTDS = IIf(IsDBNull(DtTemp.Rows(0).Item("IncomeTax")), 0, DtTemp.Rows(0).Item("IncomeTax"))
                    ChSurcharge = IIf(IsDBNull(DtTemp.Rows(0).Item("Surcharge")), 0, DtTemp.Rows(0).Item("Surcharge"))
                    ChEduCess = IIf(IsDBNull(DtTemp.Rows(0).Item("EducationCess")), 0, DtTemp.Rows(0).Item("EducationCess"))
                    ChSHEC = IIf(IsDBNull(DtTemp.Rows(0).Item("SHEC")), 0, DtTemp.Rows(0).Item("SHEC"))
                    ChInterest = IIf(IsDBNull(DtTemp.Rows(0).Item("Interest")), 0, DtTemp.Rows(0).Item("Interest"))
                    ChOthers = IIf(IsDBNull(DtTemp.Rows(0).Item("Others")), 0, DtTemp.Rows(0).Item("Others"))
                    ChPenalty = IIf(IsDBNull(DtTemp.Rows(0).Item("Penalty")), 0, DtTemp.Rows(0).Item("Penalty"))
                    ChBSRCode = IIf(IsDBNull(DtTemp.Rows(0).Item("BSRCode")), 0, DtTemp.Rows(0).Item("BSRCode"))
                    DateDeposit = IIf(IsDBNull(DtTemp.Rows(0).Item("DateDeposit")), 0, DtTemp.Rows(0).Item("DateDeposit"))
                    ChallanNum = IIf(IsDBNull(DtTemp.Rows(0).Item("ChallanNo")), 0, DtTemp.Rows(0).Item("ChallanNo"))
                    Bookentrygovt = CBool(DtTemp.Rows(0).Item("Bookentry"))
                    InterestOther = IIf(IsDBNull(DtTemp.Rows(0).Item("intother")), 0, DtTemp.Rows(0).Item("intother"))
                End If
                txtTotChlnAmount.Text = TotAmount

                Dim strsqltrn As String

                strsqltrn = "select sum(TotalTaxdeposited) from DeducteeTransactions2013 dt inner join ChallanTranSerial CTS on dt.transactionID = CTS.TransactionID where CTS.ChallanSerial = " & Val(cmbChlnSerial.Text.ToString) & " and dt.orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and dt.challanid = '" & Replace(Convert.ToString(cmbChlnSerial.SelectedValue), "'", "''") & "'"

                ' Only transactions tied to this serial and challan id count toward the amount
                ' already used.
                strsqltrn = "Select TransactionID  from ChallanTranSerial where ChallanSerial = " & Val(cmbChlnSerial.Text.ToString) & "" & " and challanid = '" & Replace(Convert.ToString(cmbChlnSerial.SelectedValue), "'", "''") & "'"

                Dim Dttrn As New DataTable
                Dttrn = DataAccessLayer.ClsDLDataManager.getTable(strsqltrn, True, False)
                Dim tids As String = ""
                Try
                    Dim nstr1 As String = "'"
                    Dim nstr2 As String = "','"
                    ' Builds a quoted list such as 'T1','T2' for the IN clause below, doubling any
                    ' quote in an id. With no rows it yields '' as the whole list.
                    tids = nstr1 + String.Join(nstr2, Dttrn.Rows.Cast(Of DataRow)().Select(Function(dr) Convert.ToString(dr("TransactionID")).Replace("'", "''")).ToList) & "'"
                    tids = IIf(tids.Length > 0, tids, String.Empty)
                Catch ex As Exception

                End Try

                strsqltrn = "SELECT SUM(TotalTaxdeposited)  FROM DeducteeTransactions2013 where TransactionID  in (" & tids & ")"

                ' Val turns the scalar sum into a number for the subtraction below.
                TranTot = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue(strsqltrn))

                Dim ChlnAmount As Double = 0

                ChlnAmount = CDbl(CStr(Math.Round(TotAmount - InterestOther - TranTot - ChPenalty, 2)).ToUpper)

                ' A challan already over-allocated shows 0, not a negative figure.
                If ChlnAmount < 0 Then
                    TxtChallanAmount.Text = 0
                Else
                    TxtChallanAmount.Text = ChlnAmount
                End If
                ' When the form has no transaction row yet, the amount payable for the period is
                ' also taken off. For example, 3650 − 1200 leaves 2450.
                If ObjTransaction.Rows.Count = 0 Then
                    TxtChallanAmount.Text = CDbl(TxtChallanAmount.Text) - CDbl(txtPayablePeriod.Text)
                End If
                txtBSR.Text = ChBSRCode
                txtDateDeposit.Text = DateDeposit

                ' Tax, surcharge, education cess and SHEC are summed into one TDS figure.
                txtTDSDetails.Text = Val(ChTDS) + Val(ChSurcharge) + Val(ChEduCess) + Val(ChSHEC)
                txtInerest.Text = ChInterest
                txtOthers.Text = ChOthers
                txtFees.Text = ChPenalty
                txtChallan.Text = ChallanNum
                ' Snapshot of the free amount as loaded, kept for later comparison by the form.
                ChallanAmountOnLoad = CDbl(TxtChallanAmount.Text)
            End If
        Catch ex As Exception
            Clslogger.LogInfo(" Error GetChallanValue Sub routins in form frmFDICalculation ")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the challan serial combo to this org's challans for the current year, form code and
    ''' quarter months, then selects nChallanID if one is set.
    ''' </summary>
    Private Sub FillChlnSerial()
        Try

            ' The TOP 1 row of empty strings gives the list a blank first entry. It appears only
            ' if HeadEntryTaxDeposit2013 holds at least one row.
            Dim SqlStr As String = "SELECT TOP 1  '' AS SerialNumber,'' AS ChallnID FROM HeadEntryTaxDeposit2013 UNION ALL " &
                                    "SELECT CTS.SerialNumber, HET.Challanid AS ChallnID FROM HeadEntryTaxDeposit2013 HET INNER JOIN ChallanSerial CTS ON HET.Challanid = CTS.ChallnID WHERE " &
                                   "HET.FinYear = " & gCurrentFinyear & " AND HET.FormCode ='" & Replace(formcode, "'", "''") & "' AND HET.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND HET.ChallanMonth IN " & GetChMonth(gCurrentQuarter)
            Dim Dttemp As New DataTable
            Dttemp = DataAccessLayer.ClsDLDataManager.getTable(SqlStr, True, False)
            If IsNothing(Dttemp) = False Then
                If Dttemp.Rows.Count > 0 Then
                    cmbChlnSerial.DataSource = Nothing

                    ' LoadType stays True while binding, so the selection handler ignores the
                    ' changes that rebinding fires.
                    LoadType = True
                    cmbChlnSerial.DataSource = Dttemp
                    cmbChlnSerial.DisplayMember = "SerialNumber"
                    cmbChlnSerial.ValueMember = "ChallnID"
                    LoadType = False

                End If
            End If
            ' Setting the selection here runs the handler with LoadType False, so GetChallanValue
            ' fills the text boxes.
            If nChallanID <> "" Then
                cmbChlnSerial.SelectedValue = nChallanID
            Else
                cmbChlnSerial.SelectedIndex = -1
            End If

            ' Val turns an empty box into 0.
            ChallanAmountOnLoad = Val(TxtChallanAmount.Text)

        Catch ex As Exception
            Clslogger.LogInfo(" Error FillChlnSerial Sub routins  frmFDICalculation ")
        End Try
    End Sub

    ''' <summary>
    ''' Rounds half up by adding 0.5 at the scaled position and truncating with Int. For example,
    ''' (1.25, 1) gives 12.5+0.5 = 13, so 1.3. Because Int floors, (−1.25, 1) gives −12, so −1.2.
    ''' </summary>
    Function GetRoundvalue(ByVal nvalue As Double, ByVal ndigits As Integer) As Double

        Return Int(nvalue * (10 ^ ndigits) + 0.5) / (10 ^ ndigits)

    End Function

    ''' <summary>
    ''' Zeroes the surcharge, education cess and SHEC rate strings that Calculate reads.
    ''' </summary>
    Private Sub SetZeroTaxRateControl()

        OtherSC = "0"
        OtherEC = "0"
        OtherSHEC = "0"
    End Sub

    ''' <summary>
    ''' Vertical position for the n-th stacked control: 35 + 18×(n−1). Sequence 1 gives 35 and
    ''' sequence 3 gives 71.
    ''' </summary>
    Function GetNewLocationForControl(ByVal ControlSeqence As Int16) As Int16
        Dim StartLocationOnScreen As Int16 = 35
        Dim ControlHeight As Int16 = 18
        If ControlSeqence = 1 Then
            GetNewLocationForControl = StartLocationOnScreen
        Else
            GetNewLocationForControl = StartLocationOnScreen + (ControlHeight * (ControlSeqence - 1))
        End If
    End Function


    ''' <summary>
    ''' Sets ECAmtUser and SHECAmtUser as percentages of the TDS amount, using the OtherEC and
    ''' OtherSHEC rate strings. Every branch applies the same formula. For example, TDS 10000 at
    ''' rate "4" gives 400, and a product of 0 or less gives 0. For 24Q it returns before the reset,
    ''' leaving both values unchanged.
    ''' </summary>
    Sub Calculate(ByVal TDSAmtUser As Double)
        Dim formCDE As String = gCurrentFormCode
        If formCDE = "24Q" Then
            Exit Sub
        End If
        Dim BifurcationOfECandShec As Boolean = False
        ECAmtUser = 0.0
        SHECAmtUser = 0.0
        If ((gCurrentFormCode = "26Q") Or (gCurrentFormCode = "27Q")) And CurrentFinyear >= 2019 And BifurcationOfECandShec Then
            If Val(TDSAmtUser) = 0 And Val(TDSAmtUser) > 0 Then
                ECAmtUser = IIf((Val(TDSAmtUser) * Val(OtherEC) > 0), (Val(TDSAmtUser) * Val(OtherEC) / 100), 0.0)
                SHECAmtUser = IIf((Val(TDSAmtUser) * Val(OtherSHEC) > 0), (Val(TDSAmtUser) * Val(OtherSHEC) / 100), 0.0)
            Else
                ECAmtUser = IIf((Val(TDSAmtUser) * Val(OtherEC) > 0), (Val(TDSAmtUser) * Val(OtherEC) / 100), 0.0)
                SHECAmtUser = IIf((Val(TDSAmtUser) * Val(OtherSHEC) > 0), (Val(TDSAmtUser) * Val(OtherSHEC) / 100), 0.0)
            End If
        Else
            ECAmtUser = IIf((Val(TDSAmtUser) * Val(OtherEC) > 0), (Val(TDSAmtUser) * Val(OtherEC) / 100), 0.0)
            SHECAmtUser = IIf((Val(TDSAmtUser) * Val(OtherSHEC) > 0), (Val(TDSAmtUser) * Val(OtherSHEC) / 100), 0.0)
        End If
    End Sub

    ''' <summary>
    ''' Runs on SelectedValueChanged. It refreshes the challan figures, then hides and clears the
    ''' challan boxes when nothing is selected.
    ''' </summary>
    Private Sub cmbChlnSerial_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbChlnSerial.SelectedValueChanged
        If Me.LoadType = True Then Exit Sub

        GetChallanValue()
        If cmbChlnSerial.SelectedIndex = -1 Then
            TxtChallanAmount.Visible = False
            Label12.Visible = False
            txtTotChlnAmount.Visible = False
            Label13.Visible = False
            ChallanNum = ""
            TxtChallanAmount.Text = ""
            txtBSR.Text = ""
            txtDateDeposit.Text = ""
            txtTDSDetails.Text = ""
            txtInerest.Text = ""
            txtOthers.Text = ""
            txtChallan.Text = ""
            txtFees.Text = ""
        Else
            TxtChallanAmount.Visible = True
            Label12.Visible = True
            txtTotChlnAmount.Visible = True
            Label13.Visible = True

        End If
        ' ChallanSerial keeps the displayed serial text, which is empty after clearing.
        ChallanSerial = Me.cmbChlnSerial.Text
    End Sub
    ''' <summary>
    ''' Runs the PAN validating routine on each control with a non-empty Tag inside the child panels
    ''' of Panel9 whose names contain "Panel". Only controls one level deep in those panels are
    ''' checked.
    ''' </summary>
    Private Sub Geterror()
        For Each ctl In Panel9.Controls
            If ctl.Name.Contains("Panel") Then
                For Each ctli In ctl.Controls
                    If ctli.Tag <> "" Then
                        TextBoxPANNo_Validating(ctli, Nothing)
                    End If
                Next
            End If
        Next

    End Sub
    ''' <summary>
    ''' Validates and saves, closing the form only when SaveSuccesfully returns True. Any exception
    ''' is shown in a message box.
    ''' </summary>
    Private Sub tlsBtnSaveClose_Click(sender As Object, e As EventArgs) Handles tlsBtnSaveClose.Click
        Try
            Geterror()
            If ErrorFlag(ErrProv) = True Then
                Exit Sub
            End If
            If SaveSuccesfully() = True Then
                Me.Close()
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Validates and saves without closing, ignoring the save result. It then rebuilds the annexure
    ''' links for the selected deductee code when one is chosen.
    ''' </summary>
    Private Sub TlsSave_Click(sender As Object, e As EventArgs) Handles TlsSave.Click
        Try
            Geterror()
            If ErrorFlag(ErrProv) = True Then
                Exit Sub
            End If
            SaveSuccesfully()
            If CboDeducteeCode.SelectedValue <> "" Then

                CreateAnnexuresLinks(CboDeducteeCode.SelectedValue)
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class
