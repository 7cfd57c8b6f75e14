' Edits the provident fund interest entry for the current deductee's salary in the current
' financial year. The user enters the employer's contribution and the interest on it, and picks
' recognized or unrecognized fund type. Field initializers find the salary, then its parent
' reference, then load a ClsPFInterest object, and VoluntaryBenefitsFill copies that object into
' the controls. Each edit rebuilds the object from the screen, and SaveData writes its table and
' updates the summary row. IsFormLoaded stops the change handlers from acting while the controls
' are being filled.
Option Compare Text
Public Class frmPFInterest
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' Fields initialize in declaration order, so each line here relies on the one above it: salary
    ''' from the deductee ID, parent reference from the salary ID, then the PF record from the
    ''' parent reference.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, modCommon.gCurrentFinyear, False)
    Public ParentRefID As String = DataAccessLayer.ClsPFInterest.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public PFInterest As New DataAccessLayer.ClsPFInterest(ParentRefID, False, My.Settings.gCurrentUserID, False)

    Private Sub frmPFInterest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 753
        ' KeyPreview lets the form's KeyDown handler see Escape even while a text box has focus.
        Me.KeyPreview = True
        ' While the flag is False, filling the controls does not rebuild PFInterest and does not
        ' zero the amounts.
        IsFormLoaded = False
        VoluntaryBenefitsFill()
        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Option Compare Text makes the Action test case-insensitive, so "enabled" also matches. Any
    ''' other string leaves the control unchanged, and DoEvents repaints the new colour at once.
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

    Public Sub VoluntaryBenefitsFill()
        PFInterest = New DataAccessLayer.ClsPFInterest(ParentRefID, False, My.Settings.gCurrentUserID, False)
        With PFInterest
            EmployersContributionRecognized.Text = CStr(.EmployersContribution)
            InterestOnEmployersContributionRecognized.Text = CStr(.InterestOnEmployersContribution)
            ' Type 2 is unrecognized and type 1 is recognized. Any other value leaves both radio
            ' buttons as they were.
            If .ProvidentFundTypeId = 2 Then rdnUnrecognized.Checked = True
            If .ProvidentFundTypeId = 1 Then rdnRecognized.Checked = True
        End With
        If DataAccessLayer.ClsPFInterest.IsDataPresent Then resetButton.Enabled = True Else resetButton.Enabled = False
    End Sub

    Private Sub txtInputRent1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmployersContributionRecognized.TextChanged, InterestOnEmployersContributionRecognized.TextChanged
        If IsFormLoaded = True Then
            Select Case sender.name.ToString.ToLower
                Case "employerscontributionrecognized", "interestonemployerscontributionrecognized"
                    ' Removes lowercase letters and every character that is neither a word
                    ' character nor a dot. For example, "1,2a3" becomes "123". Setting Text raises
                    ' this handler again with the cleaned value.
                    If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End Select
            ' The object is reloaded from the stored record and then overwritten with the current
            ' screen values, so after each edit PFInterest matches the form.
            PFInterest = New DataAccessLayer.ClsPFInterest(ParentRefID, False, My.Settings.gCurrentUserID, False)
            With PFInterest
                .EmployersContribution = CheckNumericValue(EmployersContributionRecognized.Text)
                .InterestOnEmployersContribution = CheckNumericValue(InterestOnEmployersContributionRecognized.Text)
                If rdnUnrecognized.Checked = True Then .ProvidentFundTypeId = 2
                If rdnRecognized.Checked = True Then .ProvidentFundTypeId = 1
            End With
        End If
    End Sub

    Public Function SaveData() As Boolean
        ' With no salary row, the function returns the default False without any message, and the
        ' form stays open.
        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then Exit Function
        Try
            If IsFormLoaded = True Then
                Dim dt As New DataTable
                Dim iCurrentPFTypeId As Integer = IIf(rdnRecognized.Checked, 1, 2)

                ' Finds rows saved under the other fund type, which this save would replace.
                ' Cancel returns False, so save-and-exit does not close the form.
                dt = DataAccessLayer.ClsDLDataManager.ReturnDT("Select * from RetirementBenefitProvidentFund WHERE ParentRefId='" + Replace(ParentRefID, "'", "''") + "' AND ProvidentFundTypeId<>" & iCurrentPFTypeId & "")
                If dt.Rows.Count > 0 Then
                    If MsgBox("Data already exist, existing data will be lost. Do you want to continue?", MsgBoxStyle.OkCancel, sProdName) = MsgBoxResult.Cancel Then
                        Return False
                    End If
                End If

                ' The WHERE 1=2 query returns no rows; it supplies only the table layout that the
                ' save uses.
                DataAccessLayer.ClsDLDataManager.SaveDT(PFInterest.DSPFInterest.Tables("RetirementBenefitProvidentFund"), "SELECT * FROM RetirementBenefitProvidentFund WHERE 1=2", "")
                ' The total is counted as fully taxable. For example, 5000 + 1200 gives 6200 for
                ' received and taxable, with 0 exempted.
                Dim totalrec As Double = CheckNumericValue(EmployersContributionRecognized.Text) + CheckNumericValue(InterestOnEmployersContributionRecognized.Text)

                ' The summary row is keyed by the salary ID, while the detail rows use
                ' ParentRefID.
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE RetirementBenefitProvidentFundSummary SET RetirementBenefitReceived=" & totalrec & ", " _
                      & "RetirementBenefitExempted=0, RetirementBenefitTaxable=" & totalrec & ", " _
                      & "IsComputed=1 " _
                      & "WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If
            ' Reloading after the write refreshes IsDataPresent, so the reset button reflects what
            ' was just saved.
            PFInterest = New DataAccessLayer.ClsPFInterest(ParentRefID, False, My.Settings.gCurrentUserID, False)
            If DataAccessLayer.ClsPFInterest.IsDataPresent Then resetButton.Enabled = True Else resetButton.Enabled = False
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Return True
        Catch ex As Exception
            ' On an exception the message is shown and the function returns False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Exit Function
        End Try
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() = True Then Me.Close()
    End Sub

    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click
        Dim message As String = "Do you want to delete all entries?"
        If modCommon.ShowMessage(message, MessageBoxButtons.YesNo, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
            ' Deletes the detail rows of both fund types for this parent. It then zeroes the
            ' summary and clears IsComputed, so nothing is counted until the next save, and the
            ' form closes.
            DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM RetirementBenefitProvidentFund WHERE ParentRefId='" + Replace(ParentRefID, "'", "''") + "'", True)

            DataAccessLayer.ClsDLDataManager.executequery("UPDATE RetirementBenefitProvidentFundSummary SET RetirementBenefitReceived=0, " _
                & "RetirementBenefitExempted=0, RetirementBenefitTaxable=0, " _
                & "IsComputed=0 " _
                & "WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub

    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs for both radio buttons, so one switch fires it twice: once for the button losing its
    ''' check and once for the one gaining it.
    ''' </summary>
    Private Sub rdnUnrecognized_CheckedChanged(sender As Object, e As EventArgs) Handles rdnUnrecognized.CheckedChanged, rdnRecognized.CheckedChanged
        If Me.rdnUnrecognized.Checked = True Then
            Label1.Text = "Employer’s contribution"
            Label2.Text = "Interest on employer’s contribution"
        End If

        If Me.rdnRecognized.Checked = True Then
            Label1.Text = "Employer’s contribution to the fund (in excess of specified limit)"
            Label2.Text = "Amount of interest credited in the account (in excess of specified limit)"
        End If

        If IsFormLoaded = True Then
            ' Switching type clears both amounts. Each assignment raises TextChanged, which
            ' rebuilds PFInterest before the type is set again below.
            EmployersContributionRecognized.Text = 0
            InterestOnEmployersContributionRecognized.Text = 0

            If rdnUnrecognized.Checked = True Then
                PFInterest.ProvidentFundTypeId = 2
            End If
            If rdnRecognized.Checked = True Then
                PFInterest.ProvidentFundTypeId = 1
            End If
        End If
    End Sub

    Private Sub frmPFInterest_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        'Form close on press Escape key
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
