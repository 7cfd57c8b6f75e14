' Sets the deduction rates shown on the form from the section code, the deductee PAN text, the
' current form code and the transaction dates, and offers a popup grid for picking section codes
' from the NewSections2025 table. The rate setters write literal rates into txtOtherRateTDSAct and
' txtOtherRateTDSOth and pass each one through GetCovid19Rates. Every return path of
' GetCovid19Rates goes through ApplySection206AB_CCA_Rates, and the setters then call
' CalcSurECSHEC or SetZeroTaxRateControl. Form-level fields such as bPanCheck, dTxRate,
' IsResident, ApplicableActualRate and IsPanNotAvblApplied are shared by these methods. Option
' Compare Text makes every string comparison here case-insensitive, including the PAN markers and
' section codes.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Acts only for 26Q or 27Q. With a placeholder PAN, 194M gets 0 for a payment up to 5000000
    ''' and 20 above it, and the 194N family gets 20. Any other code, or a real PAN, falls back to
    ''' CalSection194M194N. Example: a 194M payment of 6000000 with PANNOTAVBL sets both rate boxes
    ''' to 20.
    ''' </summary>
    Private Sub Budget201926Q194M194NChangeRevised()
        ' Budget 201926Q194M194N Change Revised

        Dim bf As Boolean = True

        ' bPanCheck is a form field, so this refresh also changes what GetCovid19Rates reads later
        ' when it chooses its reduced-rate route.
        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
            bPanCheck = True
        Else
            bPanCheck = False
        End If

        If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
            Select Case bPanCheck
                Case bf
                    Dim cCode As String = cmbOtherSectionCode.Text.Trim
                    Select Case cCode
                        Case "194M"
                            SetZeroTaxRateControl()
                            ' Val gives 0 for empty or non-numeric text, so a blank amount takes
                            ' the zero-rate branch.
                            If Val(TxtPaymentAmt.Text) <= 5000000 Then
                                txtOtherRateTDSAct.Text = "0"
                                txtOtherRateTDSOth.Text = "0"
                            Else
                                txtOtherRateTDSAct.Text = 20
                                txtOtherRateTDSOth.Text = 20
                            End If

                            SetZeroTaxRateControl()
                        Case "194N", "194NC", "194NF", "194NFT"
                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20
                            SetZeroTaxRateControl()
                        Case Else
                            CalSection194M194N()
                    End Select
                Case Else
                    CalSection194M194N()
            End Select
        End If


    End Sub

    ''' <summary>
    ''' Acts only for 26Q. With a placeholder PAN, 194DA gets 20 and then SetZeroTaxRateControl.
    ''' Every other case, including a real PAN, gets 1 before a cutoff on DateTimePicker1 and 5 from
    ''' that date on. Each rate is adjusted by GetCovid19Rates and then passed to CalcSurECSHEC.
    ''' dTxRate keeps the base rate as it was before any adjustment.
    ''' </summary>
    Private Sub Budget201926Q194DAChange()
        ' Budget 201926Q 194DA Change Revised

        Dim bt As Boolean = True

        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
            bPanCheck = True
        Else
            bPanCheck = False
        End If

        If gCurrentFormCode = "26Q" Then
            Select Case bPanCheck
                Case bt
                    Dim cCode As String = cmbOtherSectionCode.Text.Trim
                    Select Case cCode
                        Case "194DA"
                            txtOtherRateTDSAct.Text = "0"
                            txtOtherRateTDSAct.Text = "20"
                            txtOtherRateTDSOth.Text = "20"
                            dTxRate = "20"

                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            SetZeroTaxRateControl()
                        Case Else
                            txtOtherRateTDSAct.Text = "0"
                            ' The string literal is converted to a Date for this comparison.
                            If DateTimePicker1.Value < "01/09/2019" Then
                                txtOtherRateTDSAct.Text = (1)
                                txtOtherRateTDSOth.Text = (1)
                                dTxRate = "1"
                            Else
                                txtOtherRateTDSAct.Text = (5)
                                txtOtherRateTDSOth.Text = (5)
                                dTxRate = "5"
                            End If

                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))

                    End Select
                Case Else
                    txtOtherRateTDSAct.Text = "0"
                    If DateTimePicker1.Value < "01/09/2019" Then
                        txtOtherRateTDSAct.Text = (1)
                        txtOtherRateTDSOth.Text = (1)
                        dTxRate = "1"
                    Else
                        txtOtherRateTDSAct.Text = (5)
                        txtOtherRateTDSOth.Text = (5)
                        dTxRate = "5"
                    End If

                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
            End Select
            ' The Then branch is empty. Before this cutoff the rates chosen above stand. On or
            ' after it, every 26Q case, including 194DA with a placeholder PAN, is overwritten
            ' with a base of 2, adjusted again and recalculated.
            If DateTimePicker1.Value < "01/10/2024" Then
            Else
                txtOtherRateTDSAct.Text = (2)
                txtOtherRateTDSOth.Text = (2)
                dTxRate = "2"

                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
            End If
        End If

    End Sub


    ''' <summary>
    ''' CheckBox2 to CheckBox5 act as one exclusive group. Checking this box clears the others;
    ''' clearing a box that was checked also fires that box's own ToggleStateChanged handler.
    ''' CalcSurECSHEC then runs once with chkSurchargeCheck off and once with it on. Unchecking the
    ''' last box of the group leaves chkSurchargeCheck off and recalculates. Calculate runs on every
    ''' toggle.
    ''' </summary>
    Private Sub CheckBox4_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CheckBox4.ToggleStateChanged
        ' The surcharge rate is cleared on every toggle, whether checked or unchecked, before any
        ' recalculation.
        txtOtherRateSurchargeAct.Text = 0
        If CheckBox4.Checked Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text)
            chkSurchargeCheck.Checked = True
            CalcSurECSHEC(txtOtherRateTDSOth.Text)
        End If
        If Not CheckBox2.Checked And Not CheckBox3.Checked And Not CheckBox4.Checked And Not CheckBox5.Checked Then
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text)
        End If
        Calculate()
    End Sub

    ''' <summary>
    ''' This handler mirrors the CheckBox4 handler with CheckBox5 as the chosen box. The two must
    ''' change together to keep the group exclusive.
    ''' </summary>
    Private Sub CheckBox5_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CheckBox5.ToggleStateChanged
        txtOtherRateSurchargeAct.Text = 0
        If CheckBox5.Checked Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text)
            chkSurchargeCheck.Checked = True
            CalcSurECSHEC(txtOtherRateTDSOth.Text)
        End If
        If Not CheckBox2.Checked And Not CheckBox3.Checked And Not CheckBox4.Checked And Not CheckBox5.Checked Then
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text)
        End If
        Calculate()
    End Sub

    ''' <summary>
    ''' Returns the adjusted rate for a base rate, section code and deduction date, and stores the
    ''' rate before the 206AB step in ApplicableActualRate. It first sets IsResident from the
    ''' deductee row. It then takes one of three routes: placeholder PAN, the reduced-rate window,
    ''' or the rate unchanged.
    ''' </summary>
    Public Function GetCovid19Rates(ByVal CRate As Double, ByVal RecptType1 As String, ByVal DateTaxDeducted As Date) As Double

        'Apply covid19 rates
        Dim CRate2 As Double = 0

        ' IsResident is reset on each call, so when no deductee row is found it stays False.
        IsResident = False
        ' The lookup is skipped when the combo text is empty or is the literal type name
        ' System.Data.DataRowView. The row is found by ObjTransactionRevised.Deducteeid, not by
        ' the combo text.
        If CboDeducteeCode.Text <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
            Dim dRows() As DataRow
            dRows = dttempDed.Select("[DeducteeID]='" + ObjTransactionRevised.Deducteeid + "'")
            If dRows.Length > 0 Then
                ' IsResident becomes True for any 26Q deductee. On other forms it becomes True
                ' when IsDeducteeResident is N or blank. Only the first matching row is read.
                If gCurrentFormCode = "26Q" Or dRows(0)("IsDeducteeResident").ToString = "N" Or dRows(0)("IsDeducteeResident").ToString = "" Then
                    IsResident = True
                End If
            End If
        End If
        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then

            ' The flag stays True while CheckPannot_Sur_2013 runs. Any call into this method made
            ' meanwhile takes the Else branch and does not run that check again.
            If IsPanNotAvblApplied = False Then
                IsPanNotAvblApplied = True
                CheckPannot_Sur_2013()
                IsPanNotAvblApplied = False
                ' The actual-rate box is raised to CRate if CheckPannot_Sur_2013 left it lower,
                ' and it is never lowered here. Example: a box holding 10 with CRate 20 becomes
                ' 20.
                If CDbl(txtOtherRateTDSAct.Text) < CRate Then
                    txtOtherRateTDSAct.Text = CRate
                End If

                ApplicableActualRate = CRate
                CRate = ApplySection206AB_CCA_Rates(CRate)
                Return Convert.ToDouble(CRate)
            Else
                ApplicableActualRate = CRate
                CRate = ApplySection206AB_CCA_Rates(CRate)
                Return CRate
            End If

        ElseIf CRate > 0 And (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27EQ") And IsResident = True And IsDBNull(ObjTransactionRevised.DateTaxDeducted) = False _
                And gCurrentFinyear >= 2020 And bPanCheck = False Then

            ' This route is reached only when the rate is positive, the form is 26Q or 27EQ,
            ' IsResident is True, the transaction deduction date is not DBNull, the financial year
            ' is 2020 or later and bPanCheck is False. The date window includes both of its
            ' bounds.
            If DateTaxDeducted >= "14/05/2020" And DateTaxDeducted <= "31/03/2021" Then
                ' The listed codes keep their rate. Any other code is cut by a quarter. Example:
                ' 10 becomes 10 - 2.5 = 7.5, and 1 becomes 0.75.
                Select Case RecptType1
                    Case "192A", "194B", "194BB", "194BP", "194BAP", "194N", "194NF", "A", "K", "M", "N", "O", "P"
                        CRate2 = CRate
                    Case Else
                        CRate2 = CRate - CRate * 0.25
                End Select
            Else
                CRate2 = CRate
            End If


        Else
            CRate2 = CRate
        End If

        ' ApplicableActualRate holds the rate before the 206AB step, while the return value holds
        ' the rate after it.
        ApplicableActualRate = CRate2
        CRate2 = ApplySection206AB_CCA_Rates(CRate2)
        Return CRate2

    End Function

    ''' <summary>
    ''' Returns CRate unchanged unless NonFiler206AB_CCA is checked. When it is checked, the result
    ''' is normally the larger of twice the rate and 5. For a placeholder PAN on forms other than
    ''' 27EQ with a rate up to 20, the listed codes are doubled and the others keep their rate. On
    ''' 27EQ the result is capped at 10.
    ''' </summary>
    Public Function ApplySection206AB_CCA_Rates(ByVal CRate As Double) As Double
        If NonFiler206AB_CCA.Checked Then
            Dim RetRate As Double = 0
            Dim UnFilerRate As Double = 20


            Dim Rate1 As Double = CRate

            ' On forms other than 27EQ, UnFilerRate stays 20. That is the ceiling the
            ' placeholder-PAN branch below compares against.
            If gCurrentFormCode = "27EQ" Then
                If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= "01-Jul-2023" Then
                    Select Case cmbOtherSectionCode.Text
                        Case "O", "P"
                            UnFilerRate = 20
                            ' O and P return here, before the doubling and the cap of 10 are
                            ' reached.
                            Return CRate
                        Case Else
                            UnFilerRate = 5
                    End Select
                End If
            Else
                UnFilerRate = 20
            End If

            Dim Rate1Act As Double = 0
            ' Rate1 equals CRate, so both doubled values are equal and the comparison below always
            ' falls to its Else branch. Example: a rate of 2 gives 5, and a rate of 4 gives 8.
            Dim Rate1AltMin As Double = CRate * 2
            Dim Rate2AltActAnnex As Double = Rate1 * 2
            Dim Rate2Min As Double = 5


            ' A rate above 20, or a real PAN, skips this branch and uses the doubling with a floor
            ' of 5. Example: 194F at 8 with PANINVALID becomes 16.
            If (CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED") And Rate1 <= UnFilerRate And gCurrentFormCode <> "27EQ" Then
                Select Case cmbOtherSectionCode.Text
                    Case "194EE", "194F", "194E", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)"
                        Rate1Act = (Rate1 * 2)
                    Case Else
                        Rate1Act = Rate1 'As yet not specified in rule
                End Select
            Else
                If Rate1AltMin > Rate2AltActAnnex Then
                    If Rate1AltMin > Rate2Min Then
                        Rate1Act = Rate1AltMin
                    Else
                        Rate1Act = Rate2Min
                    End If
                Else
                    If Rate2AltActAnnex > Rate2Min Then
                        Rate1Act = Rate2AltActAnnex
                    Else
                        Rate1Act = Rate2Min
                    End If
                End If
            End If
            ' The cap tests the doubled rate, not the result. With CRate 1 the floor of 5 stands;
            ' with CRate 6 the result of 12 becomes 10.
            If gCurrentFormCode = "27EQ" And Rate1AltMin > 10 Then
                Rate1Act = 10
            End If

            Return Rate1Act
        End If

        Return CRate
    End Function

    ''' <summary>
    ''' Shows a modal popup grid of the NewSections2025 rows for the given form, with a leading
    ''' checkbox column that is the only editable column. ApplyCheckboxOnSelectedRow,
    ''' gridView_CellValueChanged and OnRowSelected handle the selection. Closing the popup
    ''' re-enables cmbOtherSectionCode26, which the MouseDown handler disables before calling here.
    ''' </summary>
    Private Sub ShowDropdownTable(selectedSection As String, Optional form As String = "")
        ' Both dropdowns are closed and pending messages are processed, so no native list stays
        ' open behind the modal popup.
        cmbOtherSectionCode.CloseDropDown()
        cmbOtherSectionCode26.CloseDropDown()
        Application.DoEvents()
        ' Query data from the database and populate a DataTable (or any source)
        Dim dt As New DataTable
        Dim ds As New DataSet

        ' Single quotes in the form code are doubled before it goes into the SQL text. A form with
        ' no rows gives an empty table.
        dt = getTable("SELECT Sec2025 as '2025', [Sl No], Sec1961 as '1961', Nature, 'For detail read Ready Reckoner [Para ' + CAST([Para] AS varchar(10)) + ']' AS Details FROM NewSections2025 WHERE Form='" + Replace(form, "'", "''") + "'", True, False)

        ' Create the grid view and bind the data
        Dim gridView As New Telerik.WinControls.UI.RadGridView()
        gridView.DataSource = dt
        gridView.ReadOnly = False
        gridView.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        gridView.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        gridView.AllowAddNewRow = False
        ' Grid height is the row count times a per-form row height; other forms keep the default
        ' height. Example: 12 rows on 26Q give 228 pixels.
        If gCurrentFormCode = "26Q" Then
            gridView.Height = dt.Rows.Count * 19
        ElseIf gCurrentFormCode = "27Q" Then
            gridView.Height = dt.Rows.Count * 24
        ElseIf gCurrentFormCode = "24Q" Then
            gridView.Height = dt.Rows.Count * 2
        End If
        gridView.ShowGroupPanel = False
        gridView.AutoSizeRows = True
        ' Width is the working-area width divided by 1.8. Example: 1920 gives about 1067 pixels.
        gridView.Width = Screen.PrimaryScreen.WorkingArea.Width / 1.8

        'Radio button Column implementation
        Dim radioColumn As New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        radioColumn.HeaderText = ""
        radioColumn.Width = 10
        ' The column is inserted at index 0 after binding, so the loop below, which starts at 1,
        ' leaves only this column editable.
        gridView.Columns.Insert(0, radioColumn) ' Add the radio button column to the grid

        ' Optionally set column widths after the data is bound
        gridView.BestFitColumns() ' Auto size columns based on content
        gridView.EnableSorting = False

        ' Loop through all columns except the radio button column and set them to read-only
        For i As Integer = 1 To gridView.Columns.Count - 1
            gridView.Columns(i).ReadOnly = True
        Next

        ' Create a popup form to host the grid view
        Dim popupForm As New Form()
        popupForm.Name = "popup"
        popupForm.Text = "Select New Section"
        popupForm.TopMost = False
        popupForm.FormBorderStyle = FormBorderStyle.SizableToolWindow
        ' A manual start position lets the popup open directly below cmbOtherSectionCode26, in
        ' screen coordinates.
        popupForm.StartPosition = FormStartPosition.Manual
        popupForm.Location = cmbOtherSectionCode26.PointToScreen(New Point(0, cmbOtherSectionCode26.Height)) ' Adjust position if needed
        popupForm.Size = gridView.Size
        ' An empty result gives a height near zero, so the popup is given 80 pixels instead.
        If popupForm.Height < 20 Then
            popupForm.Height = 80
        End If
        popupForm.Controls.Add(gridView)
        gridView.Dock = DockStyle.Fill ' Makes the grid fill the form

        ' Handle row selection and close the popup
        AddHandler gridView.DataBindingComplete, AddressOf ApplyCheckboxOnSelectedRow
        AddHandler gridView.CellValueChanged, AddressOf gridView_CellValueChanged
        AddHandler gridView.CellClick, AddressOf OnRowSelected 'Handle row selection

        ' Add a FormClosing event handler to the popup form to re-enable the combo box
        AddHandler popupForm.FormClosing, Sub(s, e)
                                              ' This runs however the popup closes and undoes the
                                              ' disable set in the MouseDown handler.
                                              cmbOtherSectionCode26.Enabled = True ' Re-enable when popup closes
                                          End Sub
        ' ShowDialog blocks until the popup closes, so the caller continues only after that.
        popupForm.ShowDialog() ' Show the popup form
    End Sub
    ''' <summary>
    ''' From the cutoff date on, for forms other than 27EQ, a click re-enables the combo and closes
    ''' its own dropdown, so the popup opened on MouseDown replaces the normal list.
    ''' </summary>
    Private Sub cmbOtherSectionCode_Click(sender As Object, e As EventArgs) Handles cmbOtherSectionCode26.Click
        If DateTimePicker1.Value.Date >= "01/Apr/2026" And gCurrentFormCode <> "27EQ" Then
            cmbOtherSectionCode26.Enabled = True
            cmbOtherSectionCode26.CloseDropDown()
        End If
    End Sub
    ''' <summary>
    ''' The text is read from cmbOtherSectionCode, not from cmbOtherSectionCode26, and is normalised
    ''' through GetActualSection1961 and then GetActualSection2025. This is the same normalisation
    ''' the lookup functions use.
    ''' </summary>
    Private Sub cmbOtherSectionCode_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbOtherSectionCode26.MouseDown
        If DateTimePicker1.Value.Date >= "01/Apr/2026" And gCurrentFormCode <> "27EQ" Then
            cmbOtherSectionCode26.Enabled = False
            Dim selectedText As String = cmbOtherSectionCode.Text
            selectedText = GetActualSection2025(GetActualSection1961(selectedText))
            ShowDropdownTable(selectedText, gCurrentFormCode)
        End If
    End Sub

    ''' <summary>
    ''' Retrieves the New Section code for a given old year section code.
    ''' It queries the "NewSections2025" database table for the old section code and the current form.
    ''' It then returns the corresponding New Section code joined with its serial number, if available.
    ''' </summary>
    ''' <param name="strCode1961">The old year section code to search for.</param>
    ''' <returns>A string containing the new section code joined with its serial number,
    ''' or an empty string if the financial year is before 2026.</returns>
    Public Function GetNewYearSectionCodesFrom1991Codes(strCode1961 As String) As String
        Dim strNewSessionCodesFound As String = "" ' Variable to store the retrieved code

        ' Check if the current financial year is 2026 or later
        If gCurrentFinyear >= 2026 Then

            ' Call a function to get the actual section name based on the provided code
            strCode1961 = GetActualSection2025(GetActualSection1961(strCode1961))

            ' Execute a SQL query to find the corresponding description
            strNewSessionCodesFound = GetScalarValue("SELECT Sec2025 + '-' + [Sl No] FROM NewSections2025 WHERE Sec1961='" & Replace(strCode1961, "'", "''") & "' AND Form='" + Replace(gCurrentFormCode, "'", "''") + "'")
        End If

        ' The query value is Sec2025 and [Sl No] joined by a hyphen. Example: Sec2025 X with Sl No
        ' 3 gives X-3.
        Return strNewSessionCodesFound
    End Function
    ''' <summary>
    ''' Does the same lookup as GetNewYearSectionCodesFrom1991Codes but returns the Nature column,
    ''' and gives an empty string before financial year 2026. Its normalisation and Form filter must
    ''' match that function so the code and the nature come from the same row.
    ''' </summary>
    Public Function GetNewYearSectionCodesNature(strCode1961 As String) As String
        Dim strNewSessionCodesFound As String = "" ' Variable to store the retrieved code

        ' Check if the current financial year is 2026 or later
        If gCurrentFinyear >= 2026 Then

            ' Call a function to get the actual section name based on the provided code
            strCode1961 = GetActualSection2025(GetActualSection1961(strCode1961))

            ' Execute a SQL query to find the corresponding description
            strNewSessionCodesFound = GetScalarValue("SELECT Nature FROM NewSections2025 WHERE Sec1961='" & Replace(strCode1961, "'", "''") & "' AND Form='" + Replace(gCurrentFormCode, "'", "''") + "'")
        End If

        Return strNewSessionCodesFound
    End Function

    ''' <summary>
    ''' Maps five section-code spellings to the form used as the Sec1961 key in the NewSections2025
    ''' queries. Any other code, including an empty one, is returned unchanged. Example: 194LBA(b)
    ''' becomes 194LBA(2), and under Option Compare Text the match ignores case.
    ''' </summary>
    Public Function GetActualSection2025(strCode As String) As String
        If strCode = "194LBA(b)" Then
            strCode = "194LBA(2)"
        ElseIf strCode = "194LBA(c)" Then
            strCode = "194LBA(3)"
        ElseIf strCode = "194LBA(a)" Then
            strCode = "194LBA(1)"
        ElseIf strCode = "194LBC" Then
            strCode = "194LBC(1)"
        ElseIf strCode = "195" Then
            strCode = "195(1)"
        End If
        Return strCode
    End Function

End Class
