' Fills the salary text boxes from SalaryObject, locks fields 1a, 1b, 1c and 4b when stored detail
' rows exist, and opens frmSalary2021 on a chosen tab from three buttons. Each button first calls
' SaveSalaryDataBeforeOpenAssociatedItems, and the dialog opens only if that returns True. Tooltip
' text from PictureBox1.Tag is line-wrapped by SetWidth. Changing the specified/non-specified
' combo writes the choice to DeducteeMaster. When detail rows exist, it also refreshes perquisite
' data and enables Timer1. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text
Imports DataAccessLayer
Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub UpdateSalaryData()
        TxtFld1a.Text = Convert.ToString(SalaryObject.fld1a)
        Dim strSalSql As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & SalaryObject.Salaryid & "'"
        Dim DtTable As DataTable = ClsDLDataManager.getTable(strSalSql, True, False)

        ' Detail rows for this salary id lock fields 1a, 1b, 1c and 4b. With no rows they stay
        ' editable (4b only for org types A and S outside the new regime), so the lock follows
        ' the stored rows each time this runs.
        If DtTable.Rows.Count > 0 Then
            Me.TxtFld1a.Enabled = False
            TxtFld1b.Enabled = False
            TxtFld1c.Enabled = False
            TxtFld4b.Enabled = False
        Else
            Me.TxtFld1a.Enabled = True
            TxtFld1b.Enabled = True
            TxtFld1c.Enabled = True
            ' Or does not short-circuit, so GetOrgTypeByOrgID runs twice. Because of Option
            ' Compare Text, a type of "s" also passes. For example, with type "A", regime115BAC
            ' True and year 2021, 4b is disabled; with year 2019 it stays enabled.
            TxtFld4b.Enabled = (ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False) = "A" Or ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False) = "S") And Not (SalaryObject.regime115BAC And gCurrentFinyear >= 2020)
        End If
        TxtFld1b.Text = Convert.ToString(SalaryObject.fld1b)
        TxtFld1c.Text = Convert.ToString(SalaryObject.fld1c)
        TxtFld2.Text = Convert.ToString(SalaryObject.fld2)
        TxtFld4b.Text = Convert.ToString(SalaryObject.fld4b)
        TxtFld4c.Text = Convert.ToString(SalaryObject.fld4c)
        TxtFld6.Text = Convert.ToString(SalaryObject.fld6)
        TxtFld7.Text = Convert.ToString(SalaryObject.fld7)
        TxtFld8.Text = Convert.ToString(SalaryObject.fld8)
        TxtFld337A.Text = Convert.ToString(SalaryObject.fld337A)
        TxtFld10.Text = Convert.ToString(SalaryObject.fld10)
        TxtFld11.Text = Convert.ToString(SalaryObject.fld11)
    End Sub

    Private Sub btnSalaryDetails_Click(sender As Object, e As EventArgs) Handles btnSalaryDetails.Click
        ' A False result ends the click before frmSalary2021 is created, so the dialog never opens
        ' after a failed save.
        If SaveSalaryDataBeforeOpenAssociatedItems() = False Then
            Exit Sub
        End If
        Dim objfrmSal As New frmSalary2021
        ' tabSelected is set before ShowDialog, so it is already in place when the modal dialog
        ' opens over this form.
        objfrmSal.tabSelected = "tabSalary"
        objfrmSal.ShowDialog(Me)
    End Sub

    Private Sub btnAllowances_Click(sender As Object, e As EventArgs) Handles btnAllowances.Click
        If SaveSalaryDataBeforeOpenAssociatedItems() = False Then
            Exit Sub
        End If
        Dim objfrmSal As New frmSalary2021
        objfrmSal.tabSelected = "tabAllowances"
        objfrmSal.ShowDialog(Me)
    End Sub

    Private Sub btnPerquisite_Click(sender As Object, e As EventArgs) Handles btnPerquisite.Click
        If SaveSalaryDataBeforeOpenAssociatedItems() = False Then
            Exit Sub
        End If
        Dim objfrmSal As New frmSalary2021
        objfrmSal.tabSelected = "tabPerqiusite"

        objfrmSal.ShowDialog(Me)
    End Sub

    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        ' Hover and click show the same wrapped tooltip, and only while StopshowingTooltip is
        ' True. It stays for 4000 milliseconds.
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), Me.PictureBox1, 4000)
        End If

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), Me.PictureBox1, 4000)
        End If
    End Sub
    ''' <summary>
    ''' Text of 80 characters or fewer is returned unchanged. Longer text is split on single spaces,
    ''' and each word plus a space is added to the current line. The line breaks after the word that
    ''' first pushes it past 80 characters. With ten-letter words, each adds 11 characters: seven
    ''' words make 77, and the eighth makes 88, so lines run to 88 characters.
    ''' </summary>
    Public Function SetWidth(strtext As String) As String
        Dim strfinaltext As String = ""
        Dim strNewWord As String = ""

        If strtext.Length > 80 Then
            Dim strWordArr() As String = strtext.Split(Convert.ToChar(" "))
            For Each strword As String In strWordArr
                strNewWord += strword + " "
                If strNewWord.Length > 80 Then
                    strfinaltext += strNewWord + Environment.NewLine
                    strNewWord = ""
                End If
            Next
            ' The last partial line is added without a trailing newline, though it keeps a
            ' trailing space.
            strfinaltext += strNewWord
        Else
            strfinaltext = strtext
        End If
        strtext = strfinaltext

        Return strtext

    End Function
    Private Sub CmbYesNo_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbYesNo.SelectedIndexChanged

    End Sub

    Private Sub cmbSpeciNonSpeci_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbSpeciNonSpeci.SelectedIndexChanged
        ' The database changes only when LoadType is False and a deductee id is set. Otherwise the
        ' new selection is not stored.
        If LoadType = False Then
            If My.Settings.G_DeducteeID <> "" Then
                ' Apostrophes in the combo text are doubled so they stay inside the SQL string
                ' literal.
                ClsDLDataManager.executequery("UPDATE DeducteeMaster SET SpeciNonSpeci='" & Replace(cmbSpeciNonSpeci.Text, "'", "''") & "' Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'", True)
                'Check whether Salary Details Exists or Not
                Dim Datasql As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & SalaryObject.Salaryid & "'"
                Dim DtSldetail As DataTable = ClsDLDataManager.getTable(Datasql, True, False)
                ' The perquisite refresh and Timer1 start happen only when ScheduleSSalaryDetail
                ' already holds rows for this salary id.
                If DtSldetail.Rows.Count > 0 Then
                    frmSalary2021.UpdatePerquisiteData()
                    Timer1.Enabled = True
                End If

            End If

        End If
    End Sub

End Class
