' Shows and edits the leave travel concession perquisite for the current employee and financial
' year, and works out the exempt and taxable amounts with CalculateLTC. The fields build a chain:
' the salary record gives the parent reference, and that reference loads the details object that
' every handler reads and writes. Load fills the dropdown and then copies the stored values into
' the controls while IsFormLoaded is False, so the change handlers fired by that filling do not
' write back into the details object. SaveData writes the details table and updates the summary
' row, and the reset button deletes both.
Option Compare Text

Imports System.Text.RegularExpressions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.ClsSalaryCalculation.Perquisites
Imports DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI.CaptionButtonOrder
Imports TaxManApp
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports FldRight.clsCryptography
Imports System.Data

Public Class frmLeaveTravelConcessionPerquisite

    ''' <summary>
    ''' Stays False while Load fills the controls. The dropdown, public transport and amount
    ''' handlers check it and skip writing into LeaveTravelPerquisiteDetails, so half-filled
    ''' controls cannot overwrite the loaded values.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' Field initializers run in declaration order, and each of the next three lines uses the one
    ''' before it: empid, then the salary record, then the parent reference, then the details
    ''' object.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Private SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = DataAccessLayer.ClsClientLeaveTravelPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    ''' <summary>
    ''' Replaced by a fresh instance on fill and after save. The handlers push control values into
    ''' its Yearly properties, and SaveData persists its DSLTCPerquisites table.
    ''' </summary>
    Public LeaveTravelPerquisiteDetails As New DataAccessLayer.ClsClientLeaveTravelPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

    Private Sub frmFreeEducationInfoPerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 753
        Me.KeyPreview = True
        IsFormLoaded = False
        ' The dropdown must be bound before the fill sets its SelectedIndex from the stored
        ' transport type.
        JourneyProviderTypes()
        PerquisiteLeaveTravelConcessionFill()
        IsFormLoaded = True
    End Sub


    ''' <summary>
    ''' Returns 0 for anything IsNumeric rejects, such as "" or "abc", and the parsed value
    ''' otherwise, such as "12.5" giving 12.5. CDbl is applied only after IIf has picked the value,
    ''' so text that is not a number never reaches it.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        Return CDbl(IIf(IsNumeric(strValue), strValue, 0))
    End Function

    ''' <summary>
    ''' Option Compare Text makes the Action test case-insensitive, so "enabled" also matches. Any
    ''' other string leaves the control unchanged, although DoEvents still runs.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub

    Public Sub FillDropdowns(ByVal obj As Telerik.WinControls.UI.RadDropDownList, ByVal dt As DataTable)
        ' Binds a view over a copy of the table, so the control does not share the caller's table.
        ' The table needs Name and ID columns.
        obj.DataSource = New DataView(dt.Copy)
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
    End Sub

    Public Sub JourneyProviderTypes()
        FillDropdowns(ddFacilityProvided, LeaveTravelPerquisiteDetails.JourneyTypes)
    End Sub

    Public Sub PerquisiteLeaveTravelConcessionFill()
        ' Reloads from storage, so any edits that were not saved are dropped.
        LeaveTravelPerquisiteDetails = New DataAccessLayer.ClsClientLeaveTravelPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

        ddFacilityProvided.SelectedIndex = LeaveTravelPerquisiteDetails.YearlyTransportType

        ' DDChecker reads the train flag from the details object, not from the checkbox. It runs
        ' before the checkboxes below are set, so the stored values override the Yes and No
        ' defaults it applies.
        DDChecker()

        ' Setting the amount texts raises their TextChanged handler. During load that handler only
        ' recomputes the exempt amount, so the exempt box ends up using both loaded amounts while
        ' the taxable box keeps the stored value.
        txtAmountSpent.Text = LeaveTravelPerquisiteDetails.YearlyAmountSpentByEmployer

        CheckIsTrain.Checked = IIf(LeaveTravelPerquisiteDetails.YearlyIsPlaceOfJourneyConnectedByTrain = 0, False, True)
        ' Any nonzero stored value checks the Yes box. Zero checks the No box.
        If LeaveTravelPerquisiteDetails.YearlyIsPlaceOfJourneyConnectedByPublicTransport <> 0 Then
            CheckIsPublicTransport.Checked = IIf(LeaveTravelPerquisiteDetails.YearlyIsPlaceOfJourneyConnectedByPublicTransport = 0, False, True)
        Else
            CheckIsPublicTransportNo.Checked = True
        End If
        txtFirstClassFare.Text = LeaveTravelPerquisiteDetails.YearlyFareAmountByShortestRoute
        txtTaxableAmount.Text = LeaveTravelPerquisiteDetails.YearlyPerquisiteValue

        ' The reset button is enabled only when a stored record exists.
        If DataAccessLayer.ClsClientLeaveTravelPerquisiteDetails2021.IsDataPresent = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns False with no message when no salary record exists. It also returns False when an
    ''' exception is shown. On success it reloads, shows the confirmation and closes the form.
    ''' </summary>
    Public Function SaveData() As Boolean
        Dim IsSaved As Boolean = False

        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then

        Else
            Try
                If IsFormLoaded = True Then
                    ' The "WHERE 1=2" select returns no rows, only the table's shape, which SaveDT
                    ' uses to write the table's rows.
                    DataAccessLayer.ClsDLDataManager.SaveDT(LeaveTravelPerquisiteDetails.DSLTCPerquisites.Tables("PerquisiteLeaveTravelConcession"), "SELECT * FROM PerquisiteLeaveTravelConcession WHERE 1=2", "")

                    ' The summary row is keyed by the salary id. Single quotes are doubled so the
                    ' id stays inside the SQL string literal.
                    DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteLeaveTravelConcessionSummary SET TaxablePerquisites=" & CheckNumericValue(txtTaxableAmount.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
                End If
                ' Reloading makes IsDataPresent reflect what was just stored before the reset
                ' button is updated.
                LeaveTravelPerquisiteDetails = New DataAccessLayer.ClsClientLeaveTravelPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

                IsSaved = True

                If DataAccessLayer.ClsClientLeaveTravelPerquisiteDetails2021.IsDataPresent = True Then
                    resetButton.Enabled = True
                Else
                    resetButton.Enabled = False
                End If

                ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                Me.Close()
            Catch ex As Exception
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        End If

        Return IsSaved
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs)
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub cancelButton_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Ignored during load. Afterwards it lays out the controls again and copies every control
    ''' value into the details object, but it does not recompute the taxable amount.
    ''' </summary>
    Private Sub ddFacilityProvided_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided.SelectedIndexChanged
        If IsFormLoaded = False Then

        Else
            DDChecker()

            LeaveTravelPerquisiteDetails.YearlyAmountSpentByEmployer = CheckNumericValue(txtAmountSpent.Text)
            LeaveTravelPerquisiteDetails.YearlyFareAmountByShortestRoute = CheckNumericValue(txtFirstClassFare.Text)
            LeaveTravelPerquisiteDetails.YearlyPerquisiteValue = CheckNumericValue(txtTaxableAmount.Text)

            LeaveTravelPerquisiteDetails.YearlyTransportType = ddFacilityProvided.SelectedIndex

            LeaveTravelPerquisiteDetails.YearlyIsPlaceOfJourneyConnectedByTrain = CheckIsTrain.Checked
            LeaveTravelPerquisiteDetails.YearlyIsPlaceOfJourneyConnectedByPublicTransport = CheckIsPublicTransport.Checked

        End If


    End Sub

    ''' <summary>
    ''' Index 2 shows the train and public transport questions, while index 0 and index 1 set the
    ''' fare label to air fare and rail fare. The fare, exempt and taxable rows move in 25-pixel
    ''' steps: they start at y 60 when the questions are hidden, 85 when only the train question
    ''' shows and 110 when both questions show.
    ''' </summary>
    Public Sub DDChecker()
        If ddFacilityProvided.SelectedIndex = 2 Then
            Panel2.Visible = True
            Panel3.Visible = True
            ' When the stored train flag is zero, both questions are shown with train defaulting
            ' to No and public transport to Yes.
            If LeaveTravelPerquisiteDetails.YearlyIsPlaceOfJourneyConnectedByTrain = 0 Then
                LTCLabel3.Visible = True
                LTCLabel4.Visible = True
                CheckIsTrain.Visible = True
                CheckIsTrainNo.Checked = True
                CheckIsTrainNo.Visible = True
                CheckIsPublicTransport.Visible = True
                CheckIsPublicTransportNo.Visible = True
                LTCLabel5.Location = New System.Drawing.Point(10, 110)
                txtFirstClassFare.Location = New System.Drawing.Point(600, 110)
                LTCLabel6.Location = New System.Drawing.Point(10, 135)
                txtExemptAmount.Location = New System.Drawing.Point(600, 135)
                LTCLabel7.Location = New System.Drawing.Point(10, 160)
                txtTaxableAmount.Location = New System.Drawing.Point(600, 160)
                CheckIsPublicTransport.Checked = True
            Else
                LTCLabel3.Visible = True
                CheckIsTrain.Visible = True
                LTCLabel5.Text = "Amount of air conditioned first class rail fare by shortest route as if journey is performed by rail"
                LTCLabel5.Location = New System.Drawing.Point(10, 85)
                txtFirstClassFare.Location = New System.Drawing.Point(600, 85)
                LTCLabel6.Location = New System.Drawing.Point(10, 110)
                txtExemptAmount.Location = New System.Drawing.Point(600, 110)
                LTCLabel7.Location = New System.Drawing.Point(10, 135)
                txtTaxableAmount.Location = New System.Drawing.Point(600, 135)
            End If
        Else
            Panel2.Visible = False
            Panel3.Visible = False
            LTCLabel3.Visible = False
            LTCLabel4.Visible = False
            CheckIsTrain.Visible = False
            CheckIsTrainNo.Visible = False
            CheckIsPublicTransport.Visible = False
            CheckIsPublicTransportNo.Visible = False
            LTCLabel5.Location = New System.Drawing.Point(10, 60)
            txtFirstClassFare.Location = New System.Drawing.Point(600, 60)
            LTCLabel6.Location = New System.Drawing.Point(10, 85)
            txtExemptAmount.Location = New System.Drawing.Point(600, 85)
            LTCLabel7.Location = New System.Drawing.Point(10, 110)
            txtTaxableAmount.Location = New System.Drawing.Point(600, 110)
            ' An index of -1 (no selection) also lands in this branch, hides the questions and
            ' leaves the label text unchanged.
            If ddFacilityProvided.SelectedIndex = 0 Then
                LTCLabel5.Text = "Amount of economy class air fare of the national carrier by shortest route"
            End If
            If ddFacilityProvided.SelectedIndex = 1 Then
                LTCLabel5.Text = "Amount of air conditioned first class rail fare by shortest route"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also called directly from the train checkbox handler, with that checkbox as sender. The name
    ''' test makes such calls skip the text cleanup, and CheckIsTrainNo matches too because Contains
    ''' finds "CheckIsTrain" in it.
    ''' </summary>
    Private Sub txtAmountSpent_TextChanged(sender As Object, e As EventArgs) _
        Handles txtAmountSpent.TextChanged, txtFirstClassFare.TextChanged

        ' sender.name and sender.Text are late-bound calls on Object.
        Dim clslta As New DataAccessLayer.ClsSalaryCalculation.Perquisites

        Dim lta As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

        If IsFormLoaded = True Then

            ' Writing the cleaned text back raises this handler again. The cleaned text then
            ' passes the test, so the rewrite happens only once before the nested call recomputes.
            If sender.name.ToString.Contains("ddFacilityProvided") = False And
               sender.name.ToString.Contains("CheckIsTrain") = False Then

                ' Strips lowercase letters and every non-word character but the point, so "1,250.50" becomes
                ' 1250.5; any other text left over makes the value 0.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' After load, all control values go into the details object before the calculation, so
            ' a later save stores what is on screen.
            LeaveTravelPerquisiteDetails.YearlyAmountSpentByEmployer = CheckNumericValue(txtAmountSpent.Text)
            LeaveTravelPerquisiteDetails.YearlyFareAmountByShortestRoute = CheckNumericValue(txtFirstClassFare.Text)
            LeaveTravelPerquisiteDetails.YearlyTransportType = ddFacilityProvided.SelectedIndex

            LeaveTravelPerquisiteDetails.YearlyIsPlaceOfJourneyConnectedByTrain = CheckIsTrain.Checked
            LeaveTravelPerquisiteDetails.YearlyIsPlaceOfJourneyConnectedByPublicTransport = CheckIsPublicTransport.Checked

            ' The amount spent and the fare go in with the salary record's regime115BAC value. The
            ' taxable result becomes the stored perquisite value.
            lta = clslta.CalculateLTC(CheckNumericValue(txtAmountSpent.Text),
                                          CheckNumericValue(txtFirstClassFare.Text),
                                          False, SalaryObject.regime115BAC)

            txtTaxableAmount.Text = CheckNumericValue(lta.TaxableAmount)
            txtExemptAmount.Text = CheckNumericValue(lta.ExemptedAmount)

            LeaveTravelPerquisiteDetails.YearlyPerquisiteValue = CheckNumericValue(txtTaxableAmount.Text)
        End If

        ' Runs whether or not the form is loaded, so the exempt box is filled even during load.
        ' After load this repeats the calculation above.
        lta = clslta.CalculateLTC(CheckNumericValue(txtAmountSpent.Text),
                                      CheckNumericValue(txtFirstClassFare.Text),
                                      False, SalaryObject.regime115BAC)

        txtExemptAmount.Text = CheckNumericValue(lta.ExemptedAmount)

    End Sub

    ''' <summary>
    ''' SaveData already closes the form on success.
    ''' </summary>
    Private Sub btnSave_Click_1(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    Private Sub CheckIsPublicTransportNo_CheckedChanged(sender As Object, e As EventArgs) Handles CheckIsPublicTransportNo.CheckedChanged
        ' Only index 2 reaches here. With No checked, the fare label switches to the "as if by
        ' rail" wording.
        If ddFacilityProvided.SelectedIndex > 1 Then
            If CheckIsPublicTransportNo.Checked = True Then
                LTCLabel5.Text = "Amount of air conditioned first class rail fare by shortest route as if journey is performed by rail"
            Else
                LTCLabel5.Text = "Amount of air conditioned first class rail fare by shortest route"
            End If
        End If
        If IsFormLoaded = True Then
            ' Stores the state of the Yes box, CheckIsPublicTransport, not the state of this box.
            LeaveTravelPerquisiteDetails.YearlyIsPlaceOfJourneyConnectedByPublicTransport = CheckIsPublicTransport.Checked
        End If
    End Sub

    ''' <summary>
    ''' This handler has no IsFormLoaded check and so also runs during load. Checking the train box
    ''' hides the public transport question and clears its Yes box. Unchecking it shows the question
    ''' with Yes as default. Either way it then recomputes through the amount handler, whose writes
    ''' into the details object are still checked.
    ''' </summary>
    Private Sub CheckIsTrain_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckIsTrain.CheckedChanged

        If CheckIsTrain.Checked = True Then
            LTCLabel3.Visible = True
            CheckIsTrain.Visible = True
            Panel3.Visible = False
            CheckIsPublicTransport.Visible = False
            CheckIsPublicTransportNo.Visible = False
            LTCLabel5.Text = "Amount of air conditioned first class rail fare by shortest route as if journey is performed by rail"
            LTCLabel5.Location = New System.Drawing.Point(10, 85)
            txtFirstClassFare.Location = New System.Drawing.Point(600, 85)
            LTCLabel6.Location = New System.Drawing.Point(10, 110)
            txtExemptAmount.Location = New System.Drawing.Point(600, 110)
            LTCLabel7.Location = New System.Drawing.Point(10, 135)
            txtTaxableAmount.Location = New System.Drawing.Point(600, 135)
            CheckIsPublicTransport.Checked = False
            txtAmountSpent_TextChanged(sender, e)
        Else
            LTCLabel3.Visible = True
            LTCLabel4.Visible = True
            CheckIsTrain.Visible = True
            Panel3.Visible = True
            CheckIsPublicTransport.Visible = True
            CheckIsPublicTransportNo.Visible = True
            LTCLabel5.Location = New System.Drawing.Point(10, 110)
            txtFirstClassFare.Location = New System.Drawing.Point(600, 110)
            LTCLabel6.Location = New System.Drawing.Point(10, 135)
            txtExemptAmount.Location = New System.Drawing.Point(600, 135)
            LTCLabel7.Location = New System.Drawing.Point(10, 160)
            txtTaxableAmount.Location = New System.Drawing.Point(600, 160)
            LTCLabel5.Text = "Amount of air conditioned first class rail fare by shortest route"
            CheckIsPublicTransport.Checked = True
            txtAmountSpent_TextChanged(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' KeyPreview, set in Load, lets the form see Escape before the focused control does.
    ''' </summary>
    Private Sub frmLeaveTravelConcessionPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub cancelButton_Click_1(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    Private Sub save_grid_changes_and_exit_Click_1(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' A failed save leaves the form open with its error already shown.
        If SaveData() = True Then
            Me.Close()
        End If
    End Sub

    Private Sub resetButton_Click_1(sender As Object, e As EventArgs) Handles resetButton.Click
        ' Answering No changes nothing. Yes deletes the detail rows under the parent reference and
        ' zeroes the summary row keyed by the salary id, then closes the form without reloading.
        If ShowMessage("Do you want to delete data?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
            executequery("DELETE FROM PerquisiteLeaveTravelConcession WHERE PerquisiteLeaveTravelConcessionSummaryId='" & Replace(ParentRefID, "'", "''") & "'", True)
            executequery("UPDATE PerquisiteLeaveTravelConcessionSummary SET TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub

End Class
