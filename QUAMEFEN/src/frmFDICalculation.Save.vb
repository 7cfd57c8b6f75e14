' Saves the fixed-deposit interest record entered on the form and works out which interest dates
' fall in the current reporting period. SaveSuccesfully builds UPDATE or INSERT text for
' FDInterestUserData keyed by CurrentTransactionID, escaping free text through SqlText. It then
' calls UpdateAssociatedTransactionData, may write a challan annexure row for the current
' financial year and quarter, and refreshes cmbIsAnnexEntry. GenerateApplicaleForThisPeriod steps
' from the opening date toward maturity at the interval chosen in cmbModOfInt and reports whether
' any step lands in a month of the current quarter within CurrentFinyear, optionally calling
' InsertTransactions26Q for each such step. Option Compare Text makes the = comparisons against
' combo texts such as "Yes" and "Yearly" case-insensitive.
Option Compare Text

Imports System.Text.RegularExpressions
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' SQL literal, for example O'Neil
    ''' becomes O''Neil; Nothing becomes an empty string, so an unselected combo value is saved as
    ''' ''.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        If sValue Is Nothing Then Return ""
        Return sValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns True after writing the record, the optional challan annexure row and refreshing
    ''' cmbIsAnnexEntry; returns False after showing a message on any exception.
    ''' </summary>
    Private Function SaveSuccesfully() As Boolean
        Try

            Dim cSQL As String
            Dim sDeducteeID As String
            Dim sCustomerNumber As String
            Dim sName As String
            Dim sCurrentDate As String
            Dim sAddress As String
            Dim sEffectiveDate As String
            Dim sMaturityDate As String
            Dim dIsTdsApplicable As Integer
            Dim sChallanID As String

            Dim dIsResident As Integer
            Dim iRecepientType As Integer
            ' cTransactionID is cleared here, and the challan block after
            ' UpdateAssociatedTransactionData only runs if it is still empty at that point.
            cTransactionID = ""
            ' This fresh GUID is written only by the INSERT branch; the UPDATE branch replaces it
            ' with the value already stored for the record.
            sChallanAttachedID = System.Guid.NewGuid.ToString

            sDeducteeID = SqlText(CboDeducteeCode.SelectedValue)

            ' \W+ also matches quotes, so these three fields cannot break the SQL literal and skip
            ' SqlText; for example "A-12/ B" becomes "A 12 B".
            sCustomerNumber = Regex.Replace(txtCustNumb.Text, "\W+", " ").ToString().Trim()        ' Remove special characters
            sCustomerNumber = Regex.Replace(sCustomerNumber, "\s+", " ").ToString().Trim()         ' Multiple spaces to single 

            sName = Regex.Replace(txtName.Text, "\W+", " ").ToString().Trim()        ' Remove special characters
            sName = Regex.Replace(sName, "\s+", " ").ToString().Trim()         ' Multiple spaces to single 

            sAddress = Regex.Replace(txtAddress.Text, "\W+", " ").ToString().Trim()        ' Remove special characters
            sAddress = Regex.Replace(sAddress, "\s+", " ").ToString().Trim()         ' Multiple spaces to single 

            sEffectiveDate = ConvertDateForSQL(Me.dtOpening.Text)
            sMaturityDate = ConvertDateForSQL(Me.dtMaturity.Text)

            ' Because of Option Compare Text, "yes" or "YES" also gives 1; any other text gives 0.
            If Me.cmbTDSApplicable.Text = "Yes" Then
                dIsTdsApplicable = 1
            Else
                dIsTdsApplicable = 0
            End If

            If Me.CheckBox1.Checked = True Then
                dIsResident = 1
            Else
                dIsResident = 0
            End If
            ' Stores the combo's position rather than its text, so RecptType values depend on the
            ' order of the items in CmbRecipientType.
            iRecepientType = Me.CmbRecipientType.SelectedIndex

            ' Takes only today's date, formatted month first; the same string is used as both
            ' created and updated date.
            sCurrentDate = Format(CDate(Date.Now.ToShortDateString), "MM/dd/yyyy").ToString()    'Get Current Date for system 

            sChallanID = Me.cmbChlnSerial.SelectedValue

            Dim sChkQuery As String

            ' Whether a row with this ItemID exists decides between the UPDATE and INSERT branches
            ' below.
            sChkQuery = "SELECT * FROM FDInterestUserData WHERE ItemID='" & CurrentTransactionID & "'"
            Dim bError As Boolean = True

            If ClsDLDataManager.getTable(sChkQuery, bError, False).Rows.Count > 0 Then
                Dim sUpdateQuery As String = ""

                ' The UPDATE leaves ItemID, OrgID, CreatedBy, CreatedDate and ChallanAttachedID as
                ' they were.
                sUpdateQuery = "UPDATE FDInterestUserData SET DeducteeID='" & sDeducteeID & "', GLHeadID='" & SqlText(Me.cmbGLHeadID.Text) & "', CustomerNum='" & sCustomerNumber & "', "
                sUpdateQuery = sUpdateQuery & "Name='" & sName & "', PAN='" & SqlText(Me.TextBoxPANNo.Text) & "', EffectiveDate='" & sEffectiveDate & "', FDPeriod='" & Me.txtFDPeriod.Value & "', MaturityDate='" & sMaturityDate & "', "
                sUpdateQuery = sUpdateQuery & "Address='" & sAddress & "', ROI='" & SqlText(Me.txtROIn.Text) & "', FDAmount='" & SqlText(Me.txtFDAmount.Text) & "', MaturityValue='" & SqlText(Me.txtMaturityAmt.Text) & "', FDRNum='" & SqlText(Me.txtFDRNumDeductee.Text) & "', "
                sUpdateQuery = sUpdateQuery & "ModOfInterest='" & SqlText(Me.cmbModOfInt.Text) & "', InterestPayablePeriod='" & SqlText(Me.txtPayablePeriod.Text) & "', InterestPaid='" & SqlText(Me.txtInterestPaid.Text) & "', Status='" & SqlText(Me.txtStatus.Text) & "', "
                sUpdateQuery = sUpdateQuery & "IsTDSApplicable=" & dIsTdsApplicable & ", IsResident=" & dIsResident & ", RecptType=" & iRecepientType & ", UpdatedBy='" & My.Settings.gCurrentUserID & "', "
                sUpdateQuery = sUpdateQuery & "UpdatedDate='" & sCurrentDate & "', IsSeniorCitizen=" & IsSeniorCitizen & " WHERE ItemID='" & CurrentTransactionID & "'"

                ClsDLDataManager.executequery(sUpdateQuery, True)

                ' Reusing the stored ChallanAttachedID keeps the annexure rows written below
                ' linked to the existing record.
                sChallanAttachedID = ClsDLDataManager.GetScalarValue("SELECT ChallanAttachedID FROM FDInterestUserData WHERE ItemID='" & CurrentTransactionID & "'")
            Else

                cSQL = ""

                ' On a new row, Created and Updated fields receive the same user and date, and
                ' ChallanAttachedID receives the GUID made at the start.
                cSQL = "INSERT into FDInterestUserData(ItemID, DeducteeID, GLHeadID, CustomerNum, Name, PAN, "
                cSQL = cSQL & "EffectiveDate, FDPeriod, MaturityDate, Address, ROI, FDAmount, MaturityValue, FDRNum, ModOfInterest, "
                cSQL = cSQL & "InterestPayablePeriod, InterestPaid, Status, IsTDSApplicable, IsResident, ChallanAttachedID, "
                cSQL = cSQL & "RecptType, OrgID, CreatedBy, CreatedDate, UpdatedBy, UpdatedDate, IsSeniorCitizen)"

                cSQL = cSQL & "VALUES('" & CurrentTransactionID & "', '" & sDeducteeID & "', '" & SqlText(Me.cmbGLHeadID.Text) & "', '" & sCustomerNumber & "', '" & sName & "', '" & SqlText(Me.TextBoxPANNo.Text) & "', "
                cSQL = cSQL & "'" & sEffectiveDate & "', '" & Me.txtFDPeriod.Value & "', '" & sMaturityDate & "', '" & sAddress & "', '" & SqlText(Me.txtROIn.Text) & "', '" & SqlText(Me.txtFDAmount.Text) & "', '" & SqlText(Me.txtMaturityAmt.Text) & "', '" & SqlText(Me.txtFDRNumDeductee.Text) & "', '" & SqlText(Me.cmbModOfInt.Text) & "', "
                cSQL = cSQL & "'" & SqlText(Me.txtPayablePeriod.Text) & "', '" & SqlText(Me.txtInterestPaid.Text) & "', '" & SqlText(Me.txtStatus.Text) & "', " & dIsTdsApplicable & ", " & dIsResident & ", '" & sChallanAttachedID & "', "
                cSQL = cSQL & "" & iRecepientType & ", '" & My.Settings.gCurrentOrgID & "', '" & My.Settings.gCurrentUserID & "', '" & sCurrentDate & "', '" & My.Settings.gCurrentUserID & "', '" & sCurrentDate & "', " & IsSeniorCitizen & ")"

                ClsDLDataManager.executequery(cSQL, True)

            End If

            UpdateAssociatedTransactionData()
            ' Runs only when cTransactionID is still empty after UpdateAssociatedTransactionData
            ' and a ChallanAttachedID is known.
            If cTransactionID = "" And sChallanAttachedID <> "" Then
                ' The annexure table holds one row per ChallanAttachedID, financial year and
                ' quarter; this lookup decides whether to update that row or add it.
                Dim sGetChallanSerial As String = "SELECT * FROM FDIChallanAnnexureDetails WHERE ChallanAttachedID='" & sChallanAttachedID & "' AND Finyear = " & gCurrentFinyear & " AND Quarter = '" & gCurrentQuarter & "'"
                Dim bError1 As Boolean = True
                If ClsDLDataManager.getTable(sGetChallanSerial, bError1, False).Rows.Count > 0 Then
                    Dim sUpdateQuery As String = ""
                    ' Only ChallanID really changes here, because FinYear and Quarter are set to
                    ' the values the WHERE clause already matched.
                    sUpdateQuery = "UPDATE FDIChallanAnnexureDetails SET ChallanID='" & SqlText(cmbChlnSerial.SelectedValue) & "', FinYear=" & gCurrentFinyear & ", "
                    sUpdateQuery = sUpdateQuery + "Quarter='" & gCurrentQuarter & "' WHERE ChallanAttachedID='" & sChallanAttachedID & "' AND Finyear = " & gCurrentFinyear & " AND Quarter = '" & gCurrentQuarter & "'"
                    ClsDLDataManager.executequery(sUpdateQuery, True)
                Else
                    Dim sChallanQuery As String = ""
                    sChallanQuery = "INSERT INTO FDIChallanAnnexureDetails(ChallanAttachedID, ChallanID, TransactionID, OrgID, FinYear, Quarter)"
                    sChallanQuery = sChallanQuery + "VALUES('" & sChallanAttachedID & "', '" & SqlText(cmbChlnSerial.SelectedValue) & "', '" & cTransactionID & "', '" & My.Settings.gCurrentOrgID & "', '" & gCurrentFinyear & "', " & gCurrentQuarter & ")"
                    ClsDLDataManager.executequery(sChallanQuery, True)
                End If
            End If


            ' Index 0 is chosen when an annexure detail exists and 1 otherwise, so the items of
            ' cmbIsAnnexEntry must keep that order.
            If IsAnnexureDetailExists() = True Then
                cmbIsAnnexEntry.SelectedIndex = 0
            Else
                cmbIsAnnexEntry.SelectedIndex = 1
            End If

            ShowMessage("Record has been successfully saved", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)

            Return True

        Catch ex As Exception
            ' The message carries no exception detail, and statements already executed before the
            ' failure are not undone by this method.
            ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True if any interest date between opening and maturity falls in a month of the
    ''' current quarter in CurrentFinyear; with GenerateNewAnnexure set it also calls
    ''' InsertTransactions26Q for each such date.
    ''' </summary>
    Public Function GenerateApplicaleForThisPeriod(Optional GenerateNewAnnexure As Boolean = False) As Boolean
        GenerateApplicaleForThisPeriod = False
        Try
            Dim RecordsCreatedTillDate As String
            ' Rebuilds the opening date with its parsed four-digit year; "15/04/2023" becomes
            ' "15/04" & "/" & "2023".
            RecordsCreatedTillDate = dtOpening.Text.Substring(0, dtOpening.Text.LastIndexOf("/")) + "/" + CDate(dtOpening.Text).Year.ToString

            RecordsCreatedTillDate = CDate(RecordsCreatedTillDate).ToString("dd/MM/yyyy")
            ' The start date equals the opening date, so this holds whenever the opening date is
            ' not after maturity; otherwise nothing is walked and False is returned.
            If CDate(RecordsCreatedTillDate) >= CDate(dtOpening.Text) And CDate(RecordsCreatedTillDate) <= CDate(dtMaturity.Text) Then
                If Me.cmbModOfInt.Text = "Yearly" Then
                    ' The outer count is the number of calendar years spanned plus one, which
                    ' gives at least enough steps to pass maturity; the date check inside ends the
                    ' walk.
                    For yearCount = 0 To CDate(Me.dtMaturity.Text).Year - CDate(Me.dtOpening.Text).Year
                        ' Exit Function returns whatever GenerateApplicaleForThisPeriod already
                        ' holds, so an earlier match still yields True. The walk ends at the first
                        ' date after maturity.
                        If CDate(RecordsCreatedTillDate) > CDate(dtMaturity.Text) Then Exit Function
                        ' A step matches when its date text contains any entry from
                        ' GetMonthsOfQuarter and its year equals CurrentFinyear; one match is
                        ' enough to return True.
                        If Array.FindIndex(GetMonthsOfQuarter(), Function(sMonth) RecordsCreatedTillDate.Contains(sMonth)) >= 0 And CDate(RecordsCreatedTillDate).Year = CurrentFinyear Then
                            'Application created now lets insert bank record if it is not there
                            GenerateApplicaleForThisPeriod = True
                            If GenerateNewAnnexure = True Then
                                ' The matched date is passed as both the second and the third
                                ' argument.
                                InsertTransactions26Q("01/01/1900", CDate(RecordsCreatedTillDate), CDate(RecordsCreatedTillDate))
                            End If
                        End If
                        RecordsCreatedTillDate = CDate(RecordsCreatedTillDate).AddYears(1)
                    Next

                ElseIf Me.cmbModOfInt.Text = "On Maturity" Then
                    ' On Maturity walks the same yearly steps as Yearly.
                    For yearCount = 0 To CDate(Me.dtMaturity.Text).Year - CDate(Me.dtOpening.Text).Year
                        If CDate(RecordsCreatedTillDate) > CDate(dtMaturity.Text) Then Exit Function
                        If Array.FindIndex(GetMonthsOfQuarter(), Function(sMonth) RecordsCreatedTillDate.Contains(sMonth)) >= 0 And CDate(RecordsCreatedTillDate).Year = CurrentFinyear Then
                            'Application created now lets insert bank record if it is not there
                            GenerateApplicaleForThisPeriod = True
                            If GenerateNewAnnexure = True Then
                                InsertTransactions26Q("01/01/1900", CDate(RecordsCreatedTillDate), CDate(RecordsCreatedTillDate))
                            End If
                        End If
                        RecordsCreatedTillDate = CDate(RecordsCreatedTillDate).AddYears(1)
                    Next

                ElseIf Me.cmbModOfInt.Text = "Half Yearly" Then
                    For yearCount = 0 To CDate(Me.dtMaturity.Text).Year - CDate(Me.dtOpening.Text).Year
                        ' Two six-month steps are taken for each year in the outer loop.
                        For monthsCount = 0 To 1
                            If CDate(RecordsCreatedTillDate) > CDate(dtMaturity.Text) Then Exit Function
                            If Array.FindIndex(GetMonthsOfQuarter(), Function(sMonth) RecordsCreatedTillDate.Contains(sMonth)) >= 0 And CDate(RecordsCreatedTillDate).Year = CurrentFinyear Then
                                'Application created now lets insert bank record if it is not there
                                GenerateApplicaleForThisPeriod = True
                                If GenerateNewAnnexure = True Then
                                    InsertTransactions26Q("01/01/1900", CDate(RecordsCreatedTillDate), CDate(RecordsCreatedTillDate))
                                End If
                            End If
                            RecordsCreatedTillDate = CDate(RecordsCreatedTillDate).AddMonths(6)
                        Next

                    Next

                ElseIf Me.cmbModOfInt.Text = "Quarterly" Then
                    For yearCount = 0 To CDate(Me.dtMaturity.Text).Year - CDate(Me.dtOpening.Text).Year
                        ' Four three-month steps are taken per outer pass; for example, opening
                        ' 15/04/2023 and maturity 15/04/2024 give 15/04/2023, 15/07/2023,
                        ' 15/10/2023, 15/01/2024 and 15/04/2024, and then 15/07/2024 exits.
                        For monthsCount = 0 To 3
                            If CDate(RecordsCreatedTillDate) > CDate(dtMaturity.Text) Then Exit Function
                            If Array.FindIndex(GetMonthsOfQuarter(), Function(sMonth) RecordsCreatedTillDate.Contains(sMonth)) >= 0 And CDate(RecordsCreatedTillDate).Year = CurrentFinyear Then
                                'Application created now lets insert bank record if it is not there
                                GenerateApplicaleForThisPeriod = True
                                If GenerateNewAnnexure = True Then
                                    InsertTransactions26Q("01/01/1900", CDate(RecordsCreatedTillDate), CDate(RecordsCreatedTillDate))
                                End If
                            End If
                            RecordsCreatedTillDate = CDate(RecordsCreatedTillDate).AddMonths(3)
                        Next
                    Next

                ElseIf Me.cmbModOfInt.Text = "Monthly" Then
                    For yearCount = 0 To CDate(Me.dtMaturity.Text).Year - CDate(Me.dtOpening.Text).Year
                        ' Twelve monthly steps are taken per outer pass, so a deposit running from
                        ' December to the following January still gets 24 steps.
                        For monthsCount = 0 To 11
                            If CDate(RecordsCreatedTillDate) > CDate(dtMaturity.Text) Then Exit Function
                            If Array.FindIndex(GetMonthsOfQuarter(), Function(sMonth) RecordsCreatedTillDate.Contains(sMonth)) >= 0 And CDate(RecordsCreatedTillDate).Year = CurrentFinyear Then
                                'Application created now lets insert bank record if it is not there
                                GenerateApplicaleForThisPeriod = True
                                If GenerateNewAnnexure = True Then
                                    InsertTransactions26Q("01/01/1900", CDate(RecordsCreatedTillDate), CDate(RecordsCreatedTillDate))
                                End If
                            End If
                            RecordsCreatedTillDate = CDate(RecordsCreatedTillDate).AddMonths(1)
                        Next
                    Next

                End If
            End If

        Catch ex As Exception
            ' Shows the exception text, unlike the save error, so date parse failures can be seen.
            ShowMessage("Error in generating entries: " & ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        ' Any parse failure lands in the Catch, which shows a message, and the current value is returned, which is
        ' False unless a match was already found.
        Return GenerateApplicaleForThisPeriod
    End Function

End Class
