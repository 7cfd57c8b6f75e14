' Deductee handling for the FDI calculation form: it reads the stored recipient type for the
' chosen deductee, fills the deductee fields from a data row, reads single columns of challan
' annexure rows and clears the form for a new entry. ChkReciepent and GetChallanDetails query the
' database through ClsDLDataManager with quoted string values. State is shared through form-level
' fields: BlankForm gives challanAutoID a fresh GUID, and GetChallanDetails filters on that value
' together with the current financial year and quarter.
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm

    Private Function ChkReciepent() As Integer
        Dim RecID As Integer
        Try
            ' A list bound to a DataTable can briefly report a DataRowView as its value, so that
            ' case is skipped entirely.
            If Not CboDeDeducteeName.SelectedValue.ToString = "System.Data.DataRowView" Then
                If Not CboDeDeducteeName.SelectedValue.ToString = "" Then

                    ' The lookup uses the code combo's value, not the name combo's. The stored
                    ' number is also used as an index, so the recipient-type list must be ordered
                    ' to match the stored codes.
                    RecID = ClsDLDataManager.GetScalarValue("select recpttype from deducteemaster where deducteeid = '" & Convert.ToString(CboDeducteeCode.SelectedValue).Replace("'", "''") & "'")
                    RecptType1 = RepientType.GetRecptType(Val(RecID))
                    CmbRecipientType.SelectedIndex = RecID
                Else
                    RecptType1 = "0"
                    CmbRecipientType.SelectedIndex = 0
                End If

                CmbRecipientType.Text = CmbRecipientType.SelectedItem.Text
                Application.DoEvents()
            End If
        Catch ex As Exception
            ' Errors are only logged; the function then returns whatever RecID held, which is 0 if
            ' the query never completed.
            Clslogger.LogInfo(" CboDeDeducteeName loading data frmFDICalculation: " & ex.ToString)
        End Try


        Return RecID
    End Function

    Private Sub CboDeDeducteeName_VisualListItemFormatting(sender As Object, args As Telerik.WinControls.UI.VisualItemFormattingEventArgs) Handles CboDeDeducteeName.VisualListItemFormatting
        ' The tooltip repeats the item text, so names too long for the dropdown width can still be
        ' read.
        CType(args.VisualItem, Telerik.WinControls.RadItem).ToolTipText = CType(args.VisualItem, Telerik.WinControls.RadItem).Text
    End Sub

    Private Sub TextBoxPANNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
        TextBoxPANNo.Validating, _
        txtCustNumb.Validating, _
        txtName.Validating, _
        cmbTDSApplicable.Validating, _
        dtOpening.Validating, _
        dtMaturity.Validating, _
        txtFDAmount.Validating, _
        txtMaturityAmt.Validating, _
        txtPayablePeriod.Validating, _
        txtInterestPaid.Validating, _
        txtFDRNumDeductee.Validating
        Dim sContrName As Object
        Dim sctl As Object
        Try
            sctl = sender
            sContrName = sctl.Name
            ' Only the names listed below get an error-provider update; any other sender, such as
            ' txtFDRNumDeductee, falls through with no effect.
            Select Case sContrName
                Case "txtName" : modCommon.SetControlerror(sctl, ErrProv(0), False)
                Case "TextBoxPANNo" : modCommon.SetControlerror(sctl, ErrProv(1), False)
                Case "txtEmailOfDeductee" : modCommon.SetControlerror(sctl, ErrProv(2), True)
                Case "txtCustNumb" : modCommon.SetControlerror(sctl, ErrProv(3), True)
                Case "txtModOfInt" : modCommon.SetControlerror(sctl, ErrProv(4), True)
                Case "cmbTDSApplicable" : modCommon.SetControlerror(sctl, ErrProv(5), True)
                Case "dtOpening" : modCommon.SetControlerror(sctl, ErrProv(6), True)
                Case "dtMaturity" : modCommon.SetControlerror(sctl, ErrProv(7), True)
                Case "txtFDAmount" : modCommon.SetControlerror(sctl, ErrProv(8), True)
                Case "txtMaturityAmt" : modCommon.SetControlerror(sctl, ErrProv(9), True)
                Case "txtPayablePeriod" : modCommon.SetControlerror(sctl, ErrProv(10), True)
                Case "txtInterestPaid" : modCommon.SetControlerror(sctl, ErrProv(11), True)

            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Function GetChallanDetails(ByVal columnName As String) As String
        Dim reader As DataTable = Nothing
        ' columnName is placed into the SQL as it is, so callers must pass a real column name.
        Dim sSql As String = "SELECT " & columnName & " FROM FDIChallanAnnexureDetails WHERE ChallanAttachedID='" & Replace(challanAutoID, "'", "''") & "' AND FinYear=" & gCurrentFinyear & " AND Quarter='" & Replace(CStr(gCurrentQuarter), "'", "''") & "'"
        Dim sSql1 As String = sSql
        reader = DataAccessLayer.ClsDLDataManager.getTable(sSql1, True, False)
        If reader.Rows.Count > 0 Then
            Return reader.Rows(0)(columnName).ToString
        Else
            ' An empty string means no annexure row matches this challan, year and quarter.
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Only the first row is used, so the array must hold at least one row.
    ''' </summary>
    Private Sub UpdateDeducteeDetails(ByVal drDed() As DataRow)
        txtName.Text = drDed(0)("FirstName")
        TextBoxPANNo.Text = drDed(0)("PAN")
        ' Removing " ," drops the separators left by empty parts: "12", "", "MG" gives "12, , MG"
        ' and then "12, MG". If all seven parts are empty, the result after trimming is ",".
        Dim sAddress As String = (drDed(0)("FlatNo").ToString & ", " & drDed(0)("Premises").ToString & ", " & drDed(0)("Road").ToString & ", " & drDed(0)("Area").ToString & ", " &
            drDed(0)("City").ToString & ", " & drDed(0)("State").ToString & ", " & drDed(0)("PinCode").ToString).ToString.Replace(" ,", "").Trim
        If sAddress = "," Then
            sAddress = ""
        End If
        txtAddress.Text = sAddress
        txtFDRNumDeductee.Text = drDed(0)("FDRNum").ToString
        CmbRecipientType.SelectedValue = RepientType.GetRecptType(Val(drDed(0)("RecptType").ToString))
    End Sub

    Private Sub BlankForm()
        ' Fresh GUIDs mean later challan lookups and saves no longer match the previous entry's
        ' ID.
        CurrentTransactionID = Guid.NewGuid.ToString
        challanAutoID = Guid.NewGuid.ToString
        txtAddress.Text = ""
        txtFDRNumDeductee.Text = ""
        cmbChlnSerial.SelectedIndex = -1
        CboDeducteeCode.SelectedIndex = -1
        CboDeducteePAN.SelectedIndex = -1
        CboDeDeducteeName.SelectedIndex = -1
        CboDeducteePAN.SelectedIndex = -1
        cmbGLHeadID.Text = ""
        txtCustNumb.Text = ""
        txtName.Text = ""
        TextBoxPANNo.Text = ""
        Me.CheckBox1.Checked = True
        ' The dates are reset to today, with the time part dropped.
        dtOpening.Text = CDate(DateTime.Now.ToShortDateString)
        dtMaturity.Text = CDate(DateTime.Now.ToShortDateString)
        cmbModOfInt.SelectedIndex = 0
        txtROIn.Text = "0"
        txtFDPeriod.Value = "0.0"
        CmbRecipientType.SelectedIndex = 0
        txtFDAmount.Text = 0
        txtMaturityAmt.Text = 0
        txtPayablePeriod.Text = 0
        txtInterestPaid.Text = 0
        txtStatus.Text = ""
        cmbTDSApplicable.Text = "No"
        cmbIsAnnexEntry.Text = "No"
    End Sub
End Class
