' Keeps rows 23 and 24 of the monthly free-transport perquisite grid in step with
' FreeTransportPerquisiteDetails, totals all 24 rows and saves the result. Each row handler cleans
' the edited number and copies the row into a zero-based slot of the detail arrays. It then
' derives the taxable value and calls DomesticServantSumFunc to refresh the three totals. SaveData
' checks the visible name boxes and both error-provider sets, writes the detail table and stores
' txtTaxablePerquisiteTotal in the summary row. The row handlers and the database writes act only
' while IsFormLoaded is True. Option Compare Text makes string = tests, such as Action in
' EnableDisableControl, ignore case.
Option Compare Text

Imports System.Text.RegularExpressions

Partial Public Class frmFreeTransportPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles edits to row 23. txtTP23 is in the Handles list, so a value typed into it by hand is
    ''' replaced at once by the computed one.
    ''' </summary>
    Private Sub txtSalary23_TextChanged(sender As Object, e As EventArgs) Handles txtSalary23.TextChanged, txtTP23.TextChanged, txtAmoRec23.TextChanged, NOP23.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                ' The regex removes lowercase letters and every non-word character but the point.
                ' CheckNumericValue then turns anything still not numeric into 0. The name box is
                ' skipped because it holds free text.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Row 23 maps to index 22 because the detail arrays are zero-based. A blank or
            ' non-numeric box is stored as 0.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(22) = CheckNumericValue(txtSalary23.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(22) = NOP23.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(22) = ChkIsRailAir23.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(22) = CheckNumericValue(txtAmoRec23.Text)

            ' With 5000 spent and 1500 recovered, txtTP23 gets the result of NonNegativeValue on
            ' 3500. A railway or airline employer row gets 0 whatever the amounts.
            If Not ChkIsRailAir23.Checked Then
                txtTP23.Text = NonNegativeValue(CheckNumericValue(txtSalary23.Text) - CheckNumericValue(txtAmoRec23.Text))
            Else
                txtTP23.Text = 0
            End If
            ' The value is read back from the box, so the stored figure matches what is shown. The
            ' computed flag is reset on every edit.
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False

            ' Refreshes the totals after each edit, so they reflect the row just changed.
            DomesticServantSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Does the same steps for row 24 at index 23. A logic change made in one row handler must be
    ''' copied to the other.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(sender As Object, e As EventArgs) Handles txtTP24.TextChanged, txtAmoRec24.TextChanged, txtSalary24.TextChanged, NOP24.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(23) = CheckNumericValue(txtSalary24.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(23) = NOP24.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(23) = ChkIsRailAir24.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(23) = CheckNumericValue(txtAmoRec24.Text)

            If Not ChkIsRailAir24.Checked Then
                txtTP24.Text = NonNegativeValue(CheckNumericValue(txtSalary24.Text) - CheckNumericValue(txtAmoRec24.Text))
            Else
                txtTP24.Text = 0
            End If
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False

            DomesticServantSumFunc()
        End If
    End Sub

    Public Sub DomesticServantSumFunc()
        ' Each total adds all 24 rows. CheckNumericValue counts a blank or non-numeric box as 0,
        ' so rows holding 100, blank and "x" total 100. Of the three totals, only the taxable one
        ' is later saved.
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text) + CheckNumericValue(txtSalary13.Text) + CheckNumericValue(txtSalary14.Text) + CheckNumericValue(txtSalary15.Text) + CheckNumericValue(txtSalary16.Text) + CheckNumericValue(txtSalary17.Text) + CheckNumericValue(txtSalary18.Text) + CheckNumericValue(txtSalary19.Text) + CheckNumericValue(txtSalary20.Text) + CheckNumericValue(txtSalary21.Text) + CheckNumericValue(txtSalary22.Text) + CheckNumericValue(txtSalary23.Text) + CheckNumericValue(txtSalary24.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text) + CheckNumericValue(txtAmoRec13.Text) + CheckNumericValue(txtAmoRec14.Text) + CheckNumericValue(txtAmoRec15.Text) + CheckNumericValue(txtAmoRec16.Text) + CheckNumericValue(txtAmoRec17.Text) + CheckNumericValue(txtAmoRec18.Text) + CheckNumericValue(txtAmoRec19.Text) + CheckNumericValue(txtAmoRec20.Text) + CheckNumericValue(txtAmoRec21.Text) + CheckNumericValue(txtAmoRec22.Text) + CheckNumericValue(txtAmoRec23.Text) + CheckNumericValue(txtAmoRec24.Text)
        txtTaxablePerquisiteTotal.Text = (CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) + CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) + CheckNumericValue(txtTP16.Text) + CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) + CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + CheckNumericValue(txtTP21.Text) + CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text))
    End Sub

    Public Function CheckNumericValue(strValue As Object) As Double
        ' IIf evaluates both branches before choosing. A numeric input comes back as a Double, so
        ' "12.5" gives 12.5, while "", Nothing or "12a" give 0.
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function

    Public Sub EnableDisableControl(obj As Telerik.WinControls.UI.RadTextBox, Action As String)
        ' Under Option Compare Text, "enabled" also matches. Any other Action string leaves the
        ' control unchanged.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processes pending messages so the new colour paints before the caller goes on.
        Application.DoEvents()
    End Sub

    Public Function SaveData() As Boolean
        Dim bRet As Boolean = False
        ' Exit Function leaves the function's implicit return value at False, so nothing is saved
        ' and no message appears.
        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try

            Dim intCount As Integer = 0
            Dim i As Control
            ' For each visible name box, the digits after "NOP" pick its error provider, so NOP7
            ' uses ErrProv(6). A name without digits makes the conversion throw, and the Catch
            ' below reports it.
            For Each i In Panel2.Controls
                If i.Visible = True Then
                    If i.Name.Contains("NOP") Then
                        i.Tag = "Mandatory"
                        intCount = i.Name.Replace("NOP", "")
                        modCommon.SetControlerror(CType(i, Telerik.WinControls.UI.RadTextBox), ErrProv(intCount - 1), False)
                        WinFormsStandIn.SetBlinkRate(ErrProv(intCount - 1), 0)
                    End If
                End If
            Next

            ' An error flagged in either provider set stops the save and returns False.
            If ErrorFlag(ErrProv) = True Then Exit Function
            If ErrorFlag(CompErrProv) = True Then Exit Function

            If FreeTransportPerquisiteDetails Is Nothing Then Exit Function
            If IsFormLoaded = True Then

                ' The query WHERE 1=2 matches no rows, so SaveDT gets only the table's column
                ' layout to write the DataTable rows with.
                DataAccessLayer.ClsDLDataManager.SaveDT(FreeTransportPerquisiteDetails.DSFreeTransportPerquisite.Tables("PerquisiteFreeTransport"), "SELECT * FROM PerquisiteFreeTransport WHERE 1=2", "")
                ' Marks the summary as computed and monthly. Single quotes in Salaryid are doubled
                ' so the SQL literal stays intact.
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteFreeTransportSummary SET  TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'", True)

            End If
            ' bRet becomes True even when IsFormLoaded is False and nothing was written.
            bRet = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)

        Catch ex As Exception
            ' Shows the exception text and leaves bRet False, so the form stays open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return bRet
    End Function

#Region "Button Operation"

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' The form closes only when SaveData reports success.
        If SaveData() = True Then Me.Close()
    End Sub

#End Region

End Class
