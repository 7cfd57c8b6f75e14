' Keeps rows 22 to 24 of a 24-row movable-asset perquisite grid in step with the shared
' MovableAssetPerquisiteDetails object, refreshes the column totals and saves the result. Each
' row's TextChanged handler cleans the edited box and copies the row's inputs into the detail
' arrays at the row's zero-based index. It then asks Perquisites for the taxable and depreciated
' values, writes them back into the row and calls MovablePerquisiteSumFunc. SaveData checks the
' name boxes, saves the detail table and updates the summary row, and the save-and-exit button
' closes the form only when that succeeds. Option Compare Text makes plain = string comparisons
' ignore case, which affects the Action test in EnableDisableControl.
Option Compare Text
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.ClsSalaryCalculation

Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Handles edits in any box of row 22, including the two output boxes it fills itself, so
    ''' writing txtTP22 and txtRentPaid22 below can raise it again; that nested pass reads the same
    ''' inputs and writes the same results.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(sender As Object, e As EventArgs) Handles NOP22.TextChanged, _
        txtNoOfYears22.TextChanged, txtAssetCostEmployer22.TextChanged, txtAmoRec22.TextChanged, txtRentPaid22.TextChanged, _
        txtTP22.TextChanged
        ' Nothing runs until IsFormLoaded is set. Regex stays case-sensitive whatever Option
        ' Compare says, so "12A" keeps its A, fails IsNumeric and becomes "0"; a minus sign is a
        ' non-word character, so "-5" becomes "5".
        If IsFormLoaded Then
            ' The name box (NOP) keeps free text. Other boxes lose lower-case letters and non-word
            ' characters but the point and are rewritten as a number, so "1,200" becomes "1200" and a blank
            ' becomes "0". A clean number is left as typed, so "12." stays.
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))


            ' Row 22 maps to index 21 in every Monthly array, because the rows count from 1 and
            ' the arrays from 0.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(21) = CheckNumericValue(txtNoOfYears22.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(21) = CheckNumericValue(txtAssetCostEmployer22.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(21) = NOP22.Text
            ' The raw SelectedIndex is stored, so an empty selection is kept as -1, and it also
            ' reaches the calculation as -1 because IsNumeric accepts it.
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(21) = ddFacilityProvided22.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(21) = CheckNumericValue(txtAmoRec22.Text)
            ' The calculation takes the asset type index, cost, years used and amount recovered,
            ' in that order; a blank box reaches it as 0.
            Dim objPerquisite As New Perquisites
            Dim objResults As New Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            objResults = objPerquisite.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(ddFacilityProvided22.SelectedIndex), _
                                                                       CheckNumericValue(txtAssetCostEmployer22.Text), CheckNumericValue(txtNoOfYears22.Text), _
                                                                       CheckNumericValue(txtAmoRec22.Text))

            ' The sum routine reads these boxes and not the arrays, so the totals only change once
            ' the results are in the text.
            txtTP22.Text = CStr(objResults.Taxablevalueofperquisite)
            txtRentPaid22.Text = CStr(objResults.Depreciatedvalueofasset)

            ' Both figures are read back from the boxes just written, so the arrays hold each
            ' result after a round trip through text and CheckNumericValue.
            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(21) = CheckNumericValue(txtRentPaid22.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False
            ' Totals are refreshed last so they include the outputs written just above.
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the row 22 handler, for row 23.
    ''' </summary>
    Private Sub txtSalary23_TextChanged(sender As Object, e As EventArgs) Handles NOP23.TextChanged, _
       txtNoOfYears23.TextChanged, txtAssetCostEmployer23.TextChanged, txtAmoRec23.TextChanged, txtRentPaid23.TextChanged, _
       txtTP23.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' Index 22 must match row 23; a wrong index would overwrite a neighbouring row's
            ' stored values while the boxes still looked right.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(22) = CheckNumericValue(txtNoOfYears23.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(22) = CheckNumericValue(txtAssetCostEmployer23.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(22) = NOP23.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(22) = ddFacilityProvided23.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(22) = CheckNumericValue(txtAmoRec23.Text)
            Dim objPerquisite As New Perquisites
            Dim objResults As New Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            objResults = objPerquisite.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(ddFacilityProvided23.SelectedIndex), _
                                                                       CheckNumericValue(txtAssetCostEmployer23.Text), CheckNumericValue(txtNoOfYears23.Text), _
                                                                       CheckNumericValue(txtAmoRec23.Text))

            txtTP23.Text = CStr(objResults.Taxablevalueofperquisite)
            txtRentPaid23.Text = CStr(objResults.Depreciatedvalueofasset)

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(22) = CheckNumericValue(txtRentPaid23.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 24 is the last row and uses index 23, so the detail arrays need at least 24 slots.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(sender As Object, e As EventArgs) Handles NOP24.TextChanged, _
        txtNoOfYears24.TextChanged, txtAssetCostEmployer24.TextChanged, txtAmoRec24.TextChanged, txtRentPaid24.TextChanged, _
        txtTP24.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(23) = CheckNumericValue(txtNoOfYears24.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(23) = CheckNumericValue(txtAssetCostEmployer24.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(23) = NOP24.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(23) = ddFacilityProvided24.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(23) = CheckNumericValue(txtAmoRec24.Text)
            Dim objPerquisite As New Perquisites
            Dim objResults As New Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            objResults = objPerquisite.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(ddFacilityProvided24.SelectedIndex), _
                                                                       CheckNumericValue(txtAssetCostEmployer24.Text), CheckNumericValue(txtNoOfYears24.Text), _
                                                                       CheckNumericValue(txtAmoRec24.Text))

            txtTP24.Text = CStr(objResults.Taxablevalueofperquisite)
            txtRentPaid24.Text = CStr(objResults.Depreciatedvalueofasset)

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(23) = CheckNumericValue(txtRentPaid24.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Recomputes five column totals over all 24 rows from the box text, so rows edited by any
    ''' handler are included. Each CheckNumericValue returns a Double and a blank or non-numeric box
    ''' adds 0. Example: years 2, blank and 3.5 in the first three rows, with the rest blank, give
    ''' "5.5".
    ''' </summary>
    Public Sub MovablePerquisiteSumFunc()
        txtSumNoOfYears.Text = CheckNumericValue(txtNoOfYears1.Text) + CheckNumericValue(txtNoOfYears2.Text) + CheckNumericValue(txtNoOfYears3.Text) + CheckNumericValue(txtNoOfYears4.Text) + _
                                    CheckNumericValue(txtNoOfYears5.Text) + CheckNumericValue(txtNoOfYears6.Text) + CheckNumericValue(txtNoOfYears7.Text) + CheckNumericValue(txtNoOfYears8.Text) + _
                                    CheckNumericValue(txtNoOfYears9.Text) + CheckNumericValue(txtNoOfYears10.Text) + CheckNumericValue(txtNoOfYears11.Text) + CheckNumericValue(txtNoOfYears12.Text) + _
                                    CheckNumericValue(txtNoOfYears13.Text) + CheckNumericValue(txtNoOfYears14.Text) + CheckNumericValue(txtNoOfYears15.Text) + CheckNumericValue(txtNoOfYears16.Text) + _
                                    CheckNumericValue(txtNoOfYears17.Text) + CheckNumericValue(txtNoOfYears18.Text) + CheckNumericValue(txtNoOfYears19.Text) + CheckNumericValue(txtNoOfYears20.Text) + _
                                    CheckNumericValue(txtNoOfYears21.Text) + CheckNumericValue(txtNoOfYears22.Text) + CheckNumericValue(txtNoOfYears23.Text) + CheckNumericValue(txtNoOfYears24.Text)
        ' txtSalaryTotal receives the sum of the asset-cost column.
        txtSalaryTotal.Text = CheckNumericValue(txtAssetCostEmployer1.Text) + CheckNumericValue(txtAssetCostEmployer2.Text) + CheckNumericValue(txtAssetCostEmployer3.Text) + CheckNumericValue(txtAssetCostEmployer4.Text) + _
                                         CheckNumericValue(txtAssetCostEmployer5.Text) + CheckNumericValue(txtAssetCostEmployer6.Text) + CheckNumericValue(txtAssetCostEmployer7.Text) + CheckNumericValue(txtAssetCostEmployer8.Text) + _
                                         CheckNumericValue(txtAssetCostEmployer9.Text) + CheckNumericValue(txtAssetCostEmployer10.Text) + CheckNumericValue(txtAssetCostEmployer11.Text) + CheckNumericValue(txtAssetCostEmployer12.Text) + _
                                         CheckNumericValue(txtAssetCostEmployer13.Text) + CheckNumericValue(txtAssetCostEmployer14.Text) + CheckNumericValue(txtAssetCostEmployer15.Text) + CheckNumericValue(txtAssetCostEmployer16.Text) + _
                                         CheckNumericValue(txtAssetCostEmployer17.Text) + CheckNumericValue(txtAssetCostEmployer18.Text) + CheckNumericValue(txtAssetCostEmployer19.Text) + CheckNumericValue(txtAssetCostEmployer20.Text) + _
                                         CheckNumericValue(txtAssetCostEmployer21.Text) + CheckNumericValue(txtAssetCostEmployer22.Text) + CheckNumericValue(txtAssetCostEmployer23.Text) + CheckNumericValue(txtAssetCostEmployer24.Text)
        ' Sums the txtRentPaid boxes, which the row handlers fill with Depreciatedvalueofasset.
        txtSumDepreciatedValue.Text = CheckNumericValue(txtRentPaid1.Text) + CheckNumericValue(txtRentPaid2.Text) + CheckNumericValue(txtRentPaid3.Text) + CheckNumericValue(txtRentPaid4.Text) + _
                                     CheckNumericValue(txtRentPaid5.Text) + CheckNumericValue(txtRentPaid6.Text) + CheckNumericValue(txtRentPaid7.Text) + CheckNumericValue(txtRentPaid8.Text) + _
                                     CheckNumericValue(txtRentPaid9.Text) + CheckNumericValue(txtRentPaid10.Text) + CheckNumericValue(txtRentPaid11.Text) + CheckNumericValue(txtRentPaid12.Text) + _
                                     CheckNumericValue(txtRentPaid13.Text) + CheckNumericValue(txtRentPaid14.Text) + CheckNumericValue(txtRentPaid15.Text) + CheckNumericValue(txtRentPaid16.Text) + _
                                     CheckNumericValue(txtRentPaid17.Text) + CheckNumericValue(txtRentPaid18.Text) + CheckNumericValue(txtRentPaid19.Text) + CheckNumericValue(txtRentPaid20.Text) + _
                                     CheckNumericValue(txtRentPaid21.Text) + CheckNumericValue(txtRentPaid22.Text) + CheckNumericValue(txtRentPaid23.Text) + CheckNumericValue(txtRentPaid24.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + _
                                 CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + _
                                 CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text) + _
                                 CheckNumericValue(txtAmoRec13.Text) + CheckNumericValue(txtAmoRec14.Text) + CheckNumericValue(txtAmoRec15.Text) + CheckNumericValue(txtAmoRec16.Text) + _
                                 CheckNumericValue(txtAmoRec17.Text) + CheckNumericValue(txtAmoRec18.Text) + CheckNumericValue(txtAmoRec19.Text) + CheckNumericValue(txtAmoRec20.Text) + _
                                 CheckNumericValue(txtAmoRec21.Text) + CheckNumericValue(txtAmoRec22.Text) + CheckNumericValue(txtAmoRec23.Text) + CheckNumericValue(txtAmoRec24.Text)
        ' This total is the figure SaveData writes to the summary table.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + _
                                         CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + _
                                         CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) + _
                                         CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) + CheckNumericValue(txtTP16.Text) + _
                                         CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) + CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + _
                                         CheckNumericValue(txtTP21.Text) + CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text)

    End Sub

    ''' <summary>
    ''' IIf evaluates both branches and returns Object, and a numeric value is converted to Double
    ''' on return, so "12." gives 12 and "abc" gives 0.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        'If String contains a Null value then return 0
        'Helpful for database queries which can return Null value
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Because of Option Compare Text, "disabled" works as well as "Disabled"; any other string
    ''' leaves the control unchanged.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        'It enables/disables a control (Control object must have a "Enabled" property)
        ' and accrodingly change the back color
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' DoEvents handles pending window messages so the new colour paints at once, and it runs
        ' any other queued handlers before returning, even when Action matched neither value.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Returns True only after every check passes; each early Exit Function keeps the False set on
    ''' the first line. The name boxes get their error state before ErrorFlag is consulted, so the
    ''' check sees that state.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        ' With no salary record for SalaryObject.Salaryid the save stops without a message.
        If CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Dim ctlTxtBox As System.Windows.Forms.Control
       
        Try
            Dim intCtr As Integer = 0

            ' Only visible controls whose name contains "NOP" are handled. The digits that follow
            ' pick the provider, so "NOP22" uses ErrProv(21), and each visible name box needs a
            ' matching ErrProv slot.
            For Each ctlTxtBox In Panel2.Controls
                If ctlTxtBox.Visible = True Then
                    If ctlTxtBox.Name.Contains("NOP") Then

                        ctlTxtBox.Tag = "Mandatory"

                        intCtr = CInt(ctlTxtBox.Name.Replace("NOP", ""))

                        SetControlerror(CType(ctlTxtBox, Telerik.WinControls.UI.RadTextBox), ErrProv(intCtr - 1), False)
                        WinFormsStandIn.SetBlinkRate(ErrProv(intCtr - 1), 0)
                    End If

                End If
            Next

            ' Either error check stops the save before anything is written.
            If ErrorFlag(ErrProv) Then

                Exit Function
            End If

            If ErrorFlag(CompErrProv) Then

                Exit Function
            End If


            If MovableAssetPerquisiteDetails Is Nothing Then
                Exit Function
            End If

            If IsFormLoaded Then
                ' The WHERE 1=2 query can match no rows, so it only supplies the column layout;
                ' the data comes from the PerquisiteMovableAsset table held in memory.
                SaveDT(MovableAssetPerquisiteDetails.DSPerquisiteMovableAsset.Tables("PerquisiteMovableAsset"), "SELECT * FROM PerquisiteMovableAsset WHERE 1=2", "")
                ' The summary row is found by ParentRefId equal to the salary id, with single
                ' quotes doubled so the id stays inside the SQL literal; the row is marked
                ' computed and not yearly.
                executequery("UPDATE PerquisiteMovableAssetSummary SET  TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'", True)

            End If
            ' Reached whether or not IsFormLoaded allowed the writes above; only the early exits
            ' and an exception leave the result False.
            SaveData = True
            ShowMessage("Records saved/updated successfully.", System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' An exception from the loop or the writes is shown to the user and the method returns
            ' False.
            ShowMessage(ex.Message, System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Function
    ''' <summary>
    ''' The form stays open when SaveData returns False, so the rows can be corrected and saved
    ''' again.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() Then Me.Close()
    End Sub
End Class
