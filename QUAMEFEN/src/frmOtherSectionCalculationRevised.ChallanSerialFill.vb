' Fills the challan serial combo box with the challans deposited for the current financial year,
' form code, organisation and quarter months, and refreshes section-code data when the
' other-section-code selection changes. A blank row is put ahead of the serials, and LoadType is
' True while the combo box is being bound.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager
Imports QUAMEFEN.GlobalRevisedFunction
Imports System.Security.Cryptography
Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub fillchlnSerial()
        Dim strQtr As String
        ' The returned text is placed as-is inside the SQL IN list of challan months.
        strQtr = GetQtrMonth(gCurrentQuarter)
        Dim squery As String
        If gCurrentChallan = "" Then
            ' The first SELECT adds one blank row, but only if HeadEntryTaxDepositRevised has at
            ' least one row. This branch lists only records whose RecordFlag is 'A'.
            squery = "SELECT TOP 1  '' AS SerialNumber,'' AS ChallnID FROM HeadEntryTaxDepositRevised UNION ALL SELECT DISTINCT CAST(CTR.ChallanSerial AS varchar(12)) AS SerialNumber, HET.Challanid AS ChallnID FROM HeadEntryTaxDepositRevised HET INNER JOIN ChallanTranSerialRevised CTR ON CTR.ChallanID=HET.Challanid WHERE HET.FinYear = " & FinY & " AND HET.FormCode ='" & Replace(formcode, "'", "''") & "' AND HET.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND HET.ChallanMonth IN(" & strQtr & ") AND Het.RecordFlag='A' "
        Else
            ' This branch matches only the current challan and has no RecordFlag filter.
            squery = "SELECT TOP 1  '' AS SerialNumber,'' AS ChallnID FROM HeadEntryTaxDepositRevised UNION ALL SELECT DISTINCT CAST(CTR.ChallanSerial AS varchar(12)) AS SerialNumber, HET.Challanid AS ChallnID FROM HeadEntryTaxDepositRevised HET INNER JOIN ChallanTranSerialRevised CTR ON CTR.ChallanID=HET.Challanid WHERE HET.FinYear = " & FinY & " AND HET.FormCode ='" & Replace(formcode, "'", "''") & "' AND HET.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND HET.ChallanMonth IN(" & strQtr & ") AND HET.Challanid='" & Replace(gCurrentChallan, "'", "''") & "' "
        End If
        Dim dt As New DataTable
        dt = DataAccessLayer.ClsDLDataManager.getTable(squery, True, False)
        If Not IsNothing(dt) Then
            If dt.Rows.Count > 0 Then
                LoadType = True
                Me.cmbChlnSerial.DataSource = dt
                Me.cmbChlnSerial.DisplayMember = "SerialNumber"
                Me.cmbChlnSerial.ValueMember = "ChallnID"
                ' LoadType is reset before SelectedIndex is set, so selecting the first row
                ' happens with LoadType False.
                LoadType = False
                Me.cmbChlnSerial.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub cmbOtherSectionCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOtherSectionCode.SelectedIndexChanged
        LoadSectionCodeIndex()
    End Sub

End Class
