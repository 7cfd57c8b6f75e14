' Fills the salary form's text boxes from SalaryObject and, depending on whether itemised
' ScheduleSSalaryDetail rows exist, decides which headline fields stay editable. Three buttons
' each save the form first and open frmSalary2021 modally on a named tab, but only if that save
' reports success. A picture box shows its Tag text as a tooltip, wrapped into lines by SetWidth,
' on both hover and click.
Imports DataAccessLayer
Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub UpdateSalaryData()

        TxtFld1a.Text = Convert.ToString(SalaryObject.fld1a)

        ' Single quotes in the salary id are doubled so the value stays inside the quoted SQL
        ' literal.
        Dim strSql1 As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(Convert.ToString(SalaryObject.Salaryid), "'", "''") & "'"
        Dim dtdetails1 As DataTable = ClsDLDataManager.getTable(strSql1, True, False)

        ' When itemised salary rows exist for this return, these four fields are locked so they
        ' cannot be edited here; with no rows they stay editable, 4b only for org types A and S
        ' outside the new regime.
        If dtdetails1.Rows.Count > 0 Then
            TxtFld1a.Enabled = False
            TxtFld1b.Enabled = False
            TxtFld1c.Enabled = False
            TxtFld4b.Enabled = False
        Else
            TxtFld1a.Enabled = True
            TxtFld1b.Enabled = True
            TxtFld1c.Enabled = True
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

        ' When the save returns False, no form opens and the user stays on this form.
        If SaveSalaryDataBeforeOpenAssociatedItems() Then
            Dim frm As New frmSalary2021()
            frm.tabSelected = "tabSalary"
            frm.ShowDialog(Me)
        End If

    End Sub

    Private Sub btnAllowances_Click(sender As Object, e As EventArgs) Handles btnAllowances.Click

        If SaveSalaryDataBeforeOpenAssociatedItems() Then
            Dim frm As New frmSalary2021()
            frm.tabSelected = "tabAllowances"
            frm.ShowDialog(Me)
        End If

    End Sub

    Private Sub btnPerquisite_Click(sender As Object, e As EventArgs) Handles btnPerquisite.Click

        If SaveSalaryDataBeforeOpenAssociatedItems() Then
            Dim frm As New frmSalary2021()
            frm.tabSelected = "tabPerqiusite"
            frm.ShowDialog(Me)
        End If

    End Sub

    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        ' The tooltip appears only while StopshowingTooltip is True, and the Click handler below
        ' does exactly the same.
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000) ' Display for 4 seconds.
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000) ' Display for 4 seconds.
        End If
    End Sub
    ''' <summary>
    ''' Wraps text at spaces. Each word is appended to a chunk with a trailing space, and once the
    ''' chunk passes 80 characters it is emitted followed by a newline.
    ''' </summary>
    Function SetWidth(ByVal strtext As String) As String
        Dim FinalText As String = ""
        Dim strTempface As String = ""
        ' Text of 80 characters or fewer is returned unchanged. For twenty 4-letter words, each
        ' word adds 5 characters, so the chunk reaches 85 after 17 words and becomes a line, and
        ' the last 3 words (15 characters) form the final line.
        If strtext.Length > 80 Then
            Dim Strval() As String = strtext.Split(Convert.ToChar(" "))
            For Each strVal1 As String In Strval
                strTempface += strVal1 & " "
                If strTempface.Length > 80 Then
                    FinalText = FinalText & strTempface + Environment.NewLine
                    strTempface = ""
                End If
            Next
            ' Leftover words are added without a newline. A word longer than 80 characters ends
            ' the line it joins.
            FinalText = FinalText & strTempface
        Else
            FinalText = strtext
        End If

        strtext = FinalText
        Return strtext
    End Function


End Class
