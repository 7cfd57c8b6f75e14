' Lists the tax deposit challan serials for the current financial year, form code, organisation
' and quarter in the serial combo box, after a blank first entry. It then reselects the serial
' held in ChallanSerial and runs the selection handler.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports System.Math
Imports QUAMEFEN.modCommon
Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub fillchlnSerial()
        Dim Qtr As String = ""
        If gCurrentQuarter = 1 Then
            Qtr = "(1,2,3)" 'All
        ElseIf gCurrentQuarter = 2 Then
            Qtr = "(4,5,6)"
        ElseIf gCurrentQuarter = 3 Then
            Qtr = "(7,8,9)"
        ElseIf gCurrentQuarter = 4 Then
            Qtr = "(10,11,12)"
        ElseIf gCurrentQuarter = 0 Then
            Qtr = "(1,2,3)" 'All
        End If
        ' LoadType stays True only while the combo is rebound, and is cleared before the final
        ' selection and handler call.
        LoadType = True
        ' The TOP 1 branch adds one row with an empty serial and ID, as long as
        ' HeadEntryTaxDeposit holds any rows, so index 0 is the blank choice. Single quotes in
        ' text values are doubled.
        Dim sqlCmd As String = "SELECT TOP 1 " & _
                                " '' AS SerialNumber," &
                                   "'' AS ChallnID" &
                                    " FROM " &
                                    " HeadEntryTaxDeposit" &
                                    " UNION ALL" &
                                    " SELECT DISTINCT CTR.ChallanSerial AS SerialNumber," &
                                    " HET.Challanid AS ChallnID FROM HeadEntryTaxDeposit HET" &
                                    " INNER JOIN ChallanTranSerial CTR ON CTR.ChallanID=HET.Challanid" &
                                    " WHERE HET.FinYear = " & Me.FinY & " AND HET.FormCode ='" & If(formcode, "").Replace("'", "''") & "' AND HET.Orgid = '" & If(My.Settings.gCurrentOrgID, "").Replace("'", "''") & "' AND HET.CH_Qtr = " & gCurrentQuarter & ""
        Dim dt As DataTable = New DataTable
        dt = ClsDLDataManager.getTable(sqlCmd, True, False)
        ' With no table or no rows, the existing data source is left bound.
        If Not IsNothing(dt) Then
            If dt.Rows.Count > 0 Then
                cmbChlnSerial.DataSource = dt
                cmbChlnSerial.DisplayMember = "SerialNumber"
                cmbChlnSerial.ValueMember = "ChallnID"
                cmbChlnSerial.SelectedIndex = 0
            End If
        End If
        LoadType = False
        ' FindStringExact gives -1 when ChallanSerial is not listed, so the selection falls back
        ' to index 0.
        cmbChlnSerial.SelectedIndex = IIf(cmbChlnSerial.FindStringExact(ChallanSerial) = -1, 0, cmbChlnSerial.FindStringExact(ChallanSerial))
        ChlnSerialSelChange()
    End Sub
End Class
