' Totals three columns of 24 rows on the gas, water and electricity perquisite form and saves that
' form's grid together with the taxable total. GasWaterElectricitySumFunc reads every row through
' CheckNumericValue, so blank or non-numeric rows add nothing. SaveData checks the salary record
' and the error providers before writing, and the save-and-exit button closes the form only when
' SaveData returns True. Option Compare Text makes string comparisons with = in this file
' case-insensitive, so EnableDisableControl accepts "enabled" as well as "Enabled".
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each total is refreshed from its own 24 boxes, so rows "100", "", "abc" and "50" give 150;
    ''' the Double sum is turned back into text when it is assigned.
    ''' </summary>
    Public Sub GasWaterElectricitySumFunc()
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) +
            CheckNumericValue(txtSalary2.Text) +
            CheckNumericValue(txtSalary3.Text) +
            CheckNumericValue(txtSalary4.Text) +
            CheckNumericValue(txtSalary5.Text) +
            CheckNumericValue(txtSalary6.Text) +
            CheckNumericValue(txtSalary7.Text) +
            CheckNumericValue(txtSalary8.Text) +
            CheckNumericValue(txtSalary9.Text) +
            CheckNumericValue(txtSalary10.Text) +
            CheckNumericValue(txtSalary11.Text) +
            CheckNumericValue(txtSalary12.Text) +
            CheckNumericValue(txtSalary13.Text) +
            CheckNumericValue(txtSalary14.Text) +
            CheckNumericValue(txtSalary15.Text) +
            CheckNumericValue(txtSalary16.Text) +
            CheckNumericValue(txtSalary17.Text) +
            CheckNumericValue(txtSalary18.Text) +
            CheckNumericValue(txtSalary19.Text) +
            CheckNumericValue(txtSalary20.Text) +
            CheckNumericValue(txtSalary21.Text) +
            CheckNumericValue(txtSalary22.Text) +
            CheckNumericValue(txtSalary23.Text) +
            CheckNumericValue(txtSalary24.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) +
            CheckNumericValue(txtAmoRec2.Text) +
            CheckNumericValue(txtAmoRec3.Text) +
            CheckNumericValue(txtAmoRec4.Text) +
            CheckNumericValue(txtAmoRec5.Text) +
            CheckNumericValue(txtAmoRec6.Text) +
            CheckNumericValue(txtAmoRec7.Text) +
            CheckNumericValue(txtAmoRec8.Text) +
            CheckNumericValue(txtAmoRec9.Text) +
            CheckNumericValue(txtAmoRec10.Text) +
            CheckNumericValue(txtAmoRec11.Text) +
            CheckNumericValue(txtAmoRec12.Text) +
            CheckNumericValue(txtAmoRec13.Text) +
            CheckNumericValue(txtAmoRec14.Text) +
            CheckNumericValue(txtAmoRec15.Text) +
            CheckNumericValue(txtAmoRec16.Text) +
            CheckNumericValue(txtAmoRec17.Text) +
            CheckNumericValue(txtAmoRec18.Text) +
            CheckNumericValue(txtAmoRec19.Text) +
            CheckNumericValue(txtAmoRec20.Text) +
            CheckNumericValue(txtAmoRec21.Text) +
            CheckNumericValue(txtAmoRec22.Text) +
            CheckNumericValue(txtAmoRec23.Text) +
            CheckNumericValue(txtAmoRec24.Text)
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) +
            CheckNumericValue(txtTP2.Text) +
            CheckNumericValue(txtTP3.Text) +
            CheckNumericValue(txtTP4.Text) +
            CheckNumericValue(txtTP5.Text) +
            CheckNumericValue(txtTP6.Text) +
            CheckNumericValue(txtTP7.Text) +
            CheckNumericValue(txtTP8.Text) +
            CheckNumericValue(txtTP9.Text) +
            CheckNumericValue(txtTP10.Text) +
            CheckNumericValue(txtTP11.Text) +
            CheckNumericValue(txtTP12.Text) +
            CheckNumericValue(txtTP13.Text) +
            CheckNumericValue(txtTP14.Text) +
            CheckNumericValue(txtTP15.Text) +
            CheckNumericValue(txtTP16.Text) +
            CheckNumericValue(txtTP17.Text) +
            CheckNumericValue(txtTP18.Text) +
            CheckNumericValue(txtTP19.Text) +
            CheckNumericValue(txtTP20.Text) +
            CheckNumericValue(txtTP21.Text) +
            CheckNumericValue(txtTP22.Text) +
            CheckNumericValue(txtTP23.Text) +
            CheckNumericValue(txtTP24.Text)
    End Sub
    ''' <summary>
    ''' IIf evaluates both branches and returns Object, which is converted to Double on return:
    ''' "12.5" gives 12.5, and "abc" or an empty box gives 0.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Any Action other than "Enabled" or "Disabled" leaves the box unchanged.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processing pending messages lets the colour change repaint at once, even inside a longer
        ' routine.
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Public Function SaveData() As Boolean
        ' The result stays False on every early exit and on any exception, so callers can treat
        ' False as "nothing saved".
        SaveData = False
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try

            Dim counter As Integer = 0
            ' Only visible controls whose names contain "NOP" are marked Mandatory and checked.
            For Each ctl As Control In Panel2.Controls
                If ctl.Visible = True Then
                    If ctl.Name.Contains("NOP") Then
                        ctl.Tag = "Mandatory"
                        ' The digits after "NOP" select the error provider: "NOP3" gives counter 3
                        ' and uses ErrProv(2). A name with any other text makes CInt throw, which
                        ' the Catch below reports as a message.
                        counter = CInt(ctl.Name.Replace("NOP", ""))
                        SetControlerror(CType(ctl, Telerik.WinControls.UI.RadTextBox), ErrProv(counter - 1), False)
                        WinFormsStandIn.SetBlinkRate(ErrProv(counter - 1), 0)
                    End If
                End If
            Next
            ' Both the row providers and CompErrProv must be clear before anything is written.
            If ErrorFlag(ErrProv) Then Exit Function '''If Any Error Exists Then Exit here.
            If ErrorFlag(CompErrProv) Then Exit Function
            If GasWaterElectricityPerquisiteDetails Is Nothing Then Exit Function
            ' When the form is not loaded, nothing is written here, yet the code still returns
            ' True and shows the success message.
            If Me.IsFormLoaded = True Then
                ' The SELECT has the condition 1=2, so it matches no rows.
                ClsDLDataManager.SaveDT(GasWaterElectricityPerquisiteDetails.DSGasWaterElectricityPerquisite.Tables("PerquisiteGasWaterElectricity"), "SELECT * FROM PerquisiteGasWaterElectricity WHERE 1=2", "")
                ' The total is written with the invariant culture so the decimal separator is
                ' always a period, and quotes in the salary id are doubled before being placed in
                ' the SQL text.
                ClsDLDataManager.executequery("UPDATE PerquisiteGasWaterElectricitySummary SET  TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' Any exception is shown to the user rather than rethrown, and SaveData then returns
            ' False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function
    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        ' On a failed or cancelled save the form stays open with its entries intact.
        If SaveData() Then Me.Close()
    End Sub
End Class
