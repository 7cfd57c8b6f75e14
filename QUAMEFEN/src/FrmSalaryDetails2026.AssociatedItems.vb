' Manages the salary detail form's links to its related screens and to the gratuity grid. The
' allowance, salary and perquisite buttons first go through
' SaveSalaryDataBeforeOpenAssociatedItems, and they open a frmSalary2021 tab only if
' My.Settings.G_DeducteeID is non-empty afterwards. Gratuity rows bound to SalaryObject.DSSalary
' are totalled into TxtFld1c. UpdateSalaryData reloads the field boxes from SalaryObject and locks
' or unlocks them depending on whether ScheduleSSalaryDetail rows exist for the salary id. Option
' Compare Text makes every string "=" and "<>" in this part case-insensitive, which includes the
' org type checks and the deductee id checks.
Option Compare Text
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FrmSalaryDetails2026_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ChangeLabelStyle(Me)
    End Sub


    Private Sub CommandBarButtonCreateEmpMaster_Click(sender As Object, e As EventArgs) Handles CommandBarButtonCreateEmpMaster.Click
        ' The stored deductee id is cleared and persisted before the master form opens. Disposing
        ' the VB default instance means the next access to FrmDeducteeMaster builds a fresh form,
        ' so no state is left over from an earlier use.
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        Call FrmDeducteeMaster.Dispose()
        FrmDeducteeMaster.ShowInTaskbar = False
        FrmDeducteeMaster.FromTrans = True
        FrmDeducteeMaster.ShowDialog(Me)
    End Sub
    Public Function SaveSalaryDataBeforeOpenAssociatedItems() As Boolean
        ' A zero, negative or non-numeric 1a amount (as CheckNumericValue reads it) is replaced
        ' with 1 before the save handler runs.
        If CheckNumericValue(TxtFld1a.Text) <= 0.0 Then
            TxtFld1a.Text = "1"
        End If
        ' ToolStripButton3_Click is invoked directly with no sender. Success is then judged only
        ' by whether G_DeducteeID holds a value afterwards.
        Call ToolStripButton3_Click(Nothing, Nothing)
        If My.Settings.G_DeducteeID = "" Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' If ScheduleSSalaryDetail has any rows for this salary id, TxtFld1a, 1b, 1c and 4b are
    ''' locked. With no rows they stay editable, 4b only for org types A and S outside the new
    ''' regime.
    ''' </summary>
    Public Sub UpdateSalaryData()
        ' Each field box is overwritten from SalaryObject, so anything typed into these boxes but
        ' not yet in SalaryObject is lost.
        TxtFld1a.Text = CStr(SalaryObject.fld1a)
        ' Single quotes in the id are doubled so the value stays inside the SQL string literal.
        Dim str1 As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'"
        Dim tbl1 As DataTable = getTable(str1, True)
        If tbl1.Rows.Count > 0 Then
            TxtFld1a.Enabled = False
            TxtFld1b.Enabled = False
            TxtFld1c.Enabled = False
            TxtFld4b.Enabled = False
        Else
            TxtFld1a.Enabled = True
            TxtFld1b.Enabled = True
            TxtFld1c.Enabled = True
            ' For example, org type "S" with regime115BAC True gives False for finyear 2021 and
            ' True for finyear 2019. Org type "B" gives False whatever the regime. The org type
            ' lookup runs twice, once for each letter.
            TxtFld4b.Enabled = (ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False) = "A" Or ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False) = "S") And Not (SalaryObject.regime115BAC And gCurrentFinyear >= 2020)
        End If
        TxtFld1b.Text = CStr(SalaryObject.fld1b)
        TxtFld1c.Text = CStr(SalaryObject.fld1c)
        TxtFld2.Text = CStr(SalaryObject.fld2)
        TxtFld4b.Text = CStr(SalaryObject.fld4b)
        TxtFld4c.Text = CStr(SalaryObject.fld4c)
        TxtFld6.Text = CStr(SalaryObject.fld6)
        TxtFld7.Text = CStr(SalaryObject.fld7)
        TxtFld8.Text = CStr(SalaryObject.fld8)
        TxtFld337A.Text = CStr(SalaryObject.fld337A)
        TxtFld10.Text = CStr(SalaryObject.fld10)
        TxtFld11.Text = CStr(SalaryObject.fld11)
    End Sub

    Private Sub btnSalaryDetails_Click(sender As Object, e As EventArgs) Handles btnSalaryDetails.Click
        If Not SaveSalaryDataBeforeOpenAssociatedItems() Then
            Exit Sub
        End If
        ' Each button creates a new frmSalary2021 and passes a tab name string exactly as written.
        ' The string must match what that form expects for the tab to be selected.
        Dim FrmsalaryObj As New frmSalary2021
        FrmsalaryObj.tabSelected = "tabSalary"
        FrmsalaryObj.ShowDialog(Me)
    End Sub
    Private Sub btnAllowances_Click(sender As Object, e As EventArgs) Handles btnAllowances.Click
        If Not SaveSalaryDataBeforeOpenAssociatedItems() Then
            Exit Sub
        End If
        Dim FrmsalaryObj As New frmSalary2021
        FrmsalaryObj.tabSelected = "tabAllowances"
        FrmsalaryObj.ShowDialog(Me)
    End Sub
    Private Sub btnPerquisite_Click(sender As Object, e As EventArgs) Handles btnPerquisite.Click
        If Not SaveSalaryDataBeforeOpenAssociatedItems() Then
            Exit Sub
        End If
        Dim FrmsalaryObj As New frmSalary2021
        FrmsalaryObj.tabSelected = "tabPerqiusite"
        FrmsalaryObj.ShowDialog(Me)
    End Sub
    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        ' The wrapped Tag text is shown for 4000 ms, but only while StopshowingTooltip is True.
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(PictureBox1.Tag), PictureBox1, 4000)
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(PictureBox1.Tag), PictureBox1, 4000)
        End If
    End Sub

    ''' <summary>
    ''' Text of 80 characters or less is returned unchanged. Longer text is built word by word, each
    ''' word followed by a space, and a line break is added once the pending segment passes 80
    ''' characters. A line can therefore run past 80 and ends with a space. For example, twelve
    ''' 9-letter words break after the ninth word (90 characters), and the last three form a
    ''' 30-character tail.
    ''' </summary>
    Public Function SetWidth(strtext As String) As String
        Dim tempresult As String = ""
        Dim TempW As String = ""
        If strtext.Length > 80 Then
            For Each c In strtext.Split(" ")
                TempW = TempW & c & " "
                If TempW.Length > 80 Then
                    tempresult &= TempW & Environment.NewLine
                    TempW = ""
                End If
            Next
            tempresult &= TempW
        Else
            tempresult = strtext
        End If
        strtext = tempresult
        Return strtext
    End Function

    Private Sub CmbYesNo_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbYesNo.SelectedIndexChanged
    End Sub

    Private Sub cmbSpeciNonSpeci_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbSpeciNonSpeci.SelectedIndexChanged
        ' LoadType suppresses the write while the form is filling its controls. After that, the
        ' selection is written straight to DeducteeMaster for the current org and deductee, but
        ' only once a deductee id exists.
        If Not LoadType Then
            If My.Settings.G_DeducteeID <> "" Then
                executequery("UPDATE DeducteeMaster SET SpeciNonSpeci='" & Replace(cmbSpeciNonSpeci.Text, "'", "''") & "' Where OrgID = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "' AND DeducteeID = '" & Replace(CStr(My.Settings.G_DeducteeID), "'", "''") & "'", True)
                Dim str1 As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'"
                Dim tbl1 As DataTable = getTable(str1, True)
                ' Perquisite data is refreshed through the default frmSalary2021 instance and
                ' Timer1 is started, but only when schedule detail rows already exist for this
                ' salary.
                If tbl1.Rows.Count > 0 Then
                    frmSalary2021.UpdatePerquisiteData()
                    Timer1.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub btnOpenGratuity_Click(sender As Object, e As EventArgs) Handles btnOpenGratuity.Click
        With Me
            Try
                ' Both Chapter VIA panels are hidden so that the gratuity panel, placed directly
                ' below BtnOpenAllowances at 800 by 200, is the only one showing.
                .PnlChapterVIAOthers.Visible = False
                .PnlChapVIA80C.Visible = False
                .pnlGratuity.Visible = False

                .pnlGratuity.Visible = True
                .pnlGratuity.BringToFront()

                .pnlGratuity.Top = .BtnOpenAllowances.Top + .BtnOpenAllowances.Height
                .pnlGratuity.Left = 0
                .pnlGratuity.Size = New Size(800, 200)


                ' With auto-generation off, every column named below must already exist on the
                ' grid. A missing name throws, and the Catch then shows the generic load error.
                .DGVGratuity.AutoGenerateColumns = False
                .DGVGratuity.DataSource = .SalaryObject.DSSalary.Tables("GratuityAllowances")
                .DGVGratuity.Columns("RecordFlag").IsVisible = False
                .DGVGratuity.Columns("Orgid").IsVisible = False
                .DGVGratuity.Columns("Salaryid").IsVisible = False
                .DGVGratuity.Columns("Rowid").IsVisible = False
                .DGVGratuity.Columns("FinYear").IsVisible = False

                .DGVGratuity.Columns("RecordFlag").FieldName = "RecordFlag"
                .DGVGratuity.Columns("Orgid").FieldName = "Orgid"
                .DGVGratuity.Columns("Salaryid").FieldName = "SalaryId"
                .DGVGratuity.Columns("Rowid").FieldName = "RowID"
                .DGVGratuity.Columns("FinYear").FieldName = "FinYear"

                .DGVGratuity.Columns("ExemptSection").FieldName = "ExemptSection"
                .DGVGratuity.Columns("Section").FieldName = "Section"
                .DGVGratuity.Columns("AllDesc").FieldName = "AllDesc"
                .DGVGratuity.Columns("AllAmt").FieldName = "AllAmt"

                .DGVGratuity.Columns("ExemptSection").Width = 350
                .DGVGratuity.Columns("Section").Width = 150
                .DGVGratuity.Columns("AllDesc").Width = 300
                .DGVGratuity.Columns("AllAmt").Width = 150

                CType(.DGVGratuity.Columns("AllAmt"), Telerik.WinControls.UI.GridViewDecimalColumn).ShowUpDownButtons = False
                CType(.DGVGratuity.Columns("AllAmt"), Telerik.WinControls.UI.GridViewDecimalColumn).Minimum = 0
                CType(.DGVGratuity.Columns("AllAmt"), Telerik.WinControls.UI.GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight

                ' Only the rows present at binding time get read-only Section and AllDesc cells.
                ' Rows added later in the grid are not covered by this loop.
                If .DGVGratuity.RowCount > 0 Then
                    For i As Integer = 0 To .DGVGratuity.RowCount - 1
                        .DGVGratuity.Rows(i).Cells("Section").ReadOnly = True
                        .DGVGratuity.Rows(i).Cells("AllDesc").ReadOnly = True
                    Next i
                End If
                .DGVGratuity.Select()
                .DGVGratuity.Focus()
            Catch ex As Exception
                ShowMessage("Error in Load Grauity Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' This handler runs for both the label click and the save button.
    ''' </summary>
    Private Sub RadLabel17_Click(sender As Object, e As EventArgs) Handles RadLabel17.Click, btnSaveGrauity.Click
        Try
            Dim GratuityAmt As Double
            With Me
                .pnlGratuity.Visible = False
                .PnlAllowances.Visible = False
                For i As Integer = 0 To .DGVGratuity.Rows.Count - 1
                    'now set Section Column
                    Dim ExemptSection As String = .DGVGratuity.Rows(i).Cells("ExemptSection").Value.ToString.ToUpper
                    If ExemptSection = "Gratuity under section 19(1)".ToUpper Then
                        .DGVGratuity.Rows(i).Cells("Section").Value = "[Table: Sl. No. 3,4,5,6]"
                    ElseIf ExemptSection = "Commuted value of pension under section 19(1)".ToUpper Then
                        .DGVGratuity.Rows(i).Cells("Section").Value = "[Table: Sl. No. 7,8,9]"
                    ElseIf ExemptSection = "Compensation as received by workmen under section 19(1)".ToUpper Then
                        .DGVGratuity.Rows(i).Cells("Section").Value = "[Table Sl. No. 10,11]"
                    ElseIf ExemptSection = "Amount received on voluntary retirement or termination of service under section 19(1)".ToUpper Then
                        .DGVGratuity.Rows(i).Cells("Section").Value = "[Table Sl. No. 12]"
                    ElseIf ExemptSection = "Cash equivalent of leave salary encashment under section 19(1)".ToUpper Then
                        .DGVGratuity.Rows(i).Cells("Section").Value = "[Table: Sl. No. 13,14]"
                    Else
                        .DGVGratuity.Rows(i).Cells("Section").Value = ""
                    End If

                    ' A blank description takes the ExemptSection text, so every saved row carries
                    ' a description.
                    If IsDBNull(.DGVGratuity.Rows(i).Cells("AllDesc").Value) = True Or .DGVGratuity.Rows(i).Cells("AllDesc").Value Is Nothing Then
                        .DGVGratuity.Rows(i).Cells("AllDesc").Value = .DGVGratuity.Rows(i).Cells("ExemptSection").Value
                    End If
                    ' A DBNull amount counts as 0 in the total.
                    GratuityAmt += CDbl(IIf(IsDBNull(.DGVGratuity.Rows(i).Cells("AllAmt").Value) = True, 0, .DGVGratuity.Rows(i).Cells("AllAmt").Value))
                Next
                ' Math.Round uses banker's rounding by default. For example, a total of 12345.678
                ' becomes 12346 when roundoffsalflag is set and 12345.68 when it is not, while 2.5
                ' rounds to 2.
                If roundoffsalflag = True Then
                    .TxtFld1c.Text = CStr(Math.Round(GratuityAmt, 0))
                Else
                    .TxtFld1c.Text = CStr(Math.Round(GratuityAmt, 2))
                End If

                ' The lock states are reapplied and every field box, TxtFld1c included, is
                ' reloaded from SalaryObject.
                Call UpdateSalaryData()
            End With
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub txtAcknowForm39_TextChanged(sender As Object, e As EventArgs) Handles txtAcknowForm39.TextChanged
        Try
            ' The trimmed text is copied into SalaryObject on every keystroke. Any exception
            ' raised by the assignment is ignored.
            SalaryObject.AcknowledgmentForm39 = txtAcknowForm39.Text.Trim
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtArrearsAdvancePaid157_TextChanged(sender As Object, e As EventArgs) Handles txtArrearsAdvancePaid157.TextChanged
        Try
            ' Val reads only the leading numeric part of the text. For example, "1500abc" gives
            ' 1500, "1,500" gives 1 because Val stops at the comma, and "" or "abc" gives 0.
            SalaryObject.ArrearsAdvancePaid157 = Val(txtArrearsAdvancePaid157.Text.Trim)
        Catch ex As Exception

        End Try
    End Sub

End Class
