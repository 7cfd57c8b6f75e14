' Works out the TDS/TCS rate shown on the transaction form and drives the 2026 section-code
' picker. Budget201926Q194DAChange picks a base rate from PAN status, section code and deduction
' date. Every rate it sets goes through GetCovid19Rates, which may cut a quarter off for eligible
' resident deductions and then calls ApplySection206AB_CCA_Rates for non-filers, before
' CalcSurECSHEC works out the surcharge. These methods share form fields (bPanCheck, dTxRate,
' IsResident, ApplicableActualRate, objTransaction, SecCode2026). A mouse-down on the 2026 combo
' opens a modal grid of NewSections2025 rows, and the chosen row's SecCode is written back into
' SecCode2026 and cmbOtherSectionCode.
Option Compare Text

Imports DataAccessLayer.ClsDataClass
Imports System.Data.Linq
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public Class frmOtherSectionCalculation2026
    Inherits RadForm

    ''' <summary>
    ''' Acts only when gCurrentFormCode is "26Q". For example, with a valid PAN and a deduction date
    ''' between the 01/09/2019 and 01/10/2024 cut-offs the base rate is 5, then it goes through
    ''' GetCovid19Rates. From 01/10/2024 the last block replaces it with 2.
    ''' </summary>
    Private Sub Budget201926Q194DAChange()
        ' bPanCheck is a form field that GetCovid19Rates and the final override block also read,
        ' so it has to be set before either of them runs.
        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
            bPanCheck = True
        Else
            bPanCheck = False
        End If
        If gCurrentFormCode = "26Q" Then


            If bPanCheck = True Then
                Select Case cmbOtherSectionCode.Text.Trim
                    ' A PAN placeholder with section 393(1)-8(i) is the one case that gets 20 and
                    ' calls SetZeroTaxRateControl instead of CalcSurECSHEC. It is also the only
                    ' case the last block leaves alone.
                    Case "393(1)-8(i)"
                        Me.txtOtherRateTDSAct.Text = "0"
                        Me.txtOtherRateTDSAct.Text = "20"
                        Me.txtOtherRateTDSOth.Text = "20"
                        dTxRate = "20"
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        SetZeroTaxRateControl()

                    Case Else
                        Me.txtOtherRateTDSAct.Text = "0"
                        ' Every other case, including every valid-PAN case in the Else branch
                        ' below, uses 1 before the 01/09/2019 cut-off and 5 from then on. dTxRate
                        ' keeps that base rate before any adjustment.
                        If DateTimePicker1.Value < "01/09/2019" Then
                            Me.txtOtherRateTDSAct.Text = "1"
                            Me.txtOtherRateTDSOth.Text = "1"
                            dTxRate = "1"
                        Else
                            Me.txtOtherRateTDSAct.Text = "5"
                            Me.txtOtherRateTDSOth.Text = "5"
                            dTxRate = "5"
                        End If
                        ' Both text boxes are replaced by GetCovid19Rates' return value, which
                        ' overwrites any value that function writes into txtOtherRateTDSAct while
                        ' it runs.
                        Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                End Select
            Else
                Me.txtOtherRateTDSAct.Text = "0"
                If DateTimePicker1.Value < "01/09/2019" Then
                    Me.txtOtherRateTDSAct.Text = "1"
                    Me.txtOtherRateTDSOth.Text = "1"
                    dTxRate = "1"
                Else
                    Me.txtOtherRateTDSAct.Text = "5"
                    Me.txtOtherRateTDSOth.Text = "5"
                    dTxRate = "5"
                End If
                Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
            End If
            ' This block runs after every branch above, so from this date it overrides whatever
            ' rate they set, except the 20 for a PAN placeholder. It must stay last.
            If DateTimePicker1.Value >= "01/10/2024" And Not (bPanCheck = True And cmbOtherSectionCode.Text.Trim = "393(1)-8(i)") Then
                Me.txtOtherRateTDSAct.Text = "2"
                Me.txtOtherRateTDSOth.Text = "2"
                dTxRate = "2"
                ' The 2 still goes through GetCovid19Rates, so the non-filer rule applies to it.
                ' With NonFiler206AB_CCA checked on 26Q and a valid PAN, the doubled 4 is below
                ' the floor and 5 is shown.
                Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                Me.txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(Me.txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
            End If

        End If
    End Sub

    Private Sub CheckBox4_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles CheckBox4.ToggleStateChanged
        ' Nothing happens until IsFormShown is true, so toggles made before then leave the
        ' surcharge and totals as they are.
        If IsFormShown Then
            txtOtherRateSurchargeAct.Text = 0
            If CheckBox4.Checked Then
                ' Unchecking the other options raises their own ToggleStateChanged handlers, so
                ' CheckBox5's handler also runs here whenever it was checked.
                CheckBox2.Checked = False
                CheckBox3.Checked = False
                CheckBox5.Checked = False
                ' CalcSurECSHEC runs once with the surcharge flag off and again with it on, so the
                ' second call starts from the values the first call left.
                chkSurchargeCheck.Checked = False
                CalcSurECSHEC(Me.txtOtherRateTDSOth.Text, "")
                chkSurchargeCheck.Checked = True
                CalcSurECSHEC(Me.txtOtherRateTDSOth.Text, "")
            End If
            ' When no option is left checked, the surcharge flag is cleared and recalculated
            ' before Calculate refreshes the totals.
            If CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
                chkSurchargeCheck.Checked = False
                CalcSurECSHEC(Me.txtOtherRateTDSOth.Text, "")
            End If
            Calculate()
        End If
    End Sub
    Private Sub CheckBox5_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles CheckBox5.ToggleStateChanged
        ' Runs the same reset and exclusive-selection sequence as CheckBox4's handler, but without
        ' the IsFormShown guard, so it also runs when another handler clears this box.
        txtOtherRateSurchargeAct.Text = 0
        If CheckBox5.Checked Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(Me.txtOtherRateTDSOth.Text, "")
            chkSurchargeCheck.Checked = True
            CalcSurECSHEC(Me.txtOtherRateTDSOth.Text, "")
        End If
        If CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(Me.txtOtherRateTDSOth.Text, "")
        End If
        Calculate()
    End Sub
    ''' <summary>
    ''' Returns the adjusted rate and sets two fields as side effects: IsResident, and
    ''' ApplicableActualRate, which is the rate before the non-filer step. Example: 26Q resident,
    ''' CRate 5, a section outside the exempt list and a date of 01/06/2020 gives 5 − 1.25 = 3.75,
    ''' which is then passed to ApplySection206AB_CCA_Rates.
    ''' </summary>
    Function GetCovid19Rates(ByVal CRate As Double, ByVal RecptType1 As String, ByVal DateTaxDeducted As Date) As Double
        Dim dcrate As Double = 0

        Dim drResidentCheck() As DataRow

        ' IsResident is reset on every call, so a deductee that cannot be found counts as not
        ' resident.
        IsResident = False

        ' The lookup is skipped when the combo text is empty or is the DataRowView type name.
        If CboDeducteeCode.Text <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
            If dttempDed.Rows.Count > 0 Then
                drResidentCheck = dttempDed.Select("[DeducteeID]='" & CboDeducteeCode.SelectedValue & "'")
                If drResidentCheck.Count > 0 Then
                    ' On 26Q any matching deductee sets the flag. On other forms it is set only
                    ' when IsDeducteeResident is "N" or blank.
                    If gCurrentFormCode = "26Q" Or drResidentCheck(0).Item("IsDeducteeResident").ToString = "N" Or drResidentCheck(0).Item("IsDeducteeResident").ToString = "" Then
                        IsResident = True
                    End If
                End If
            End If
        End If
        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
            ' The flag is raised around CheckPannot_Sur_2013, so any nested call made while it
            ' runs takes the Else branch and returns without calling it again.
            If IsPanNotAvblApplied = False Then
                IsPanNotAvblApplied = True
                CheckPannot_Sur_2013()
                IsPanNotAvblApplied = False
                ' Placeholder PANs skip the quarter reduction. txtOtherRateTDSAct is raised to
                ' CRate if CheckPannot_Sur_2013 left it lower.
                If CDbl(Me.txtOtherRateTDSAct.Text) < CRate Then
                    Me.txtOtherRateTDSAct.Text = CRate
                End If
                ApplicableActualRate = CRate
                CRate = ApplySection206AB_CCA_Rates(CRate)
                Return CRate
            Else
                ApplicableActualRate = CRate
                Return ApplySection206AB_CCA_Rates(CRate)
            End If
        Else
            ' The reduction is only considered when all of these hold: a positive rate, form 26Q
            ' or 27EQ, IsResident, a non-DBNull date, financial year 2020 or later, and bPanCheck
            ' false.
            If CRate > 0 And (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27EQ") And IsResident = True And Not IsDBNull(objTransaction.DateTaxDeducted) And gCurrentFinyear >= 2020 And bPanCheck = False Then
                If DateTaxDeducted >= "14/05/2020" And DateTaxDeducted <= "31/03/2021" Then
                    Select Case RecptType1
                        ' These codes keep the full rate. Every other code in the
                        ' 14/05/2020–31/03/2021 window loses a quarter, so 2 becomes 1.5.
                        Case "392(7)--", "393(3)-1", "393(3)-3", "393(3)-1-Note 2", "393(3)-2-Note 2", "393(3)-5.D(a)", "393(3)-5.D(b)", "A", "K", "M", "N", "1088"
                            dcrate = CRate
                        Case "1089"
                            dcrate = CRate
                        Case Else
                            dcrate = CRate - (CRate * 0.25)
                    End Select

                Else
                    dcrate = CRate
                End If
            Else
                dcrate = CRate
            End If
        End If
        ' ApplicableActualRate always holds the rate from before the non-filer adjustment, on both
        ' the placeholder-PAN and normal paths.
        ApplicableActualRate = dcrate
        dcrate = ApplySection206AB_CCA_Rates(dcrate)
        Return dcrate
    End Function

    Private Sub CheckBox1_CheckedChanged(sender As Object, args As StateChangedEventArgs) Handles CheckBox1.ToggleStateChanged

    End Sub
    Private Sub chkIsGrossedUp_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkIsGrossedUp.ToggleStateChanged
        ' Copies the checkbox state into the transaction object straight away, with no
        ' recalculation.
        objTransaction.IsGrossedUp = chkIsGrossedUp.Checked
    End Sub
    Private Sub cmbTotalAmountDeposited_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbTotalAmountDeposited.SelectedIndexChanged
        Try

            ' Maps the combo text to "Y", "N" or blank. Option Compare Text makes the match
            ' case-insensitive.
            Select Case cmbTotalAmountDeposited.Text
                Case "Yes"
                    objTransaction.IsTotalAmountDeposited = "Y"
                Case "No"
                    objTransaction.IsTotalAmountDeposited = "N"
                Case Else
                    objTransaction.IsTotalAmountDeposited = ""
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, args As StateChangedEventArgs) Handles CheckBox2.ToggleStateChanged

    End Sub

    Private Sub chkLRSRemittance_CheckedChanged(sender As Object, args As StateChangedEventArgs) Handles chkLRSRemittance.ToggleStateChanged

    End Sub
    ''' <summary>
    ''' Returns CRate unchanged unless NonFiler206AB_CCA is checked. orgDefaultRate equals CRate, so
    ''' cr1 and or1 are equal and the Else path returns twice the rate with a floor of 5: 1 gives 5,
    ''' and 10 gives 20.
    ''' </summary>
    Function ApplySection206AB_CCA_Rates(ByVal CRate As Double) As Double
        If NonFiler206AB_CCA.Checked = True Then
            Dim orgDefaultRate As Double = 0
            Dim dcrat As Double = 0
            Dim cr1 As Double = 0
            Dim or1 As Double = 0
            Dim dDefaultRate As Double = 20
            Dim MinimumNonFilerRate As Double = 5
            orgDefaultRate = CRate
            ' On 27EQ the comparison limit is 5. From financial year 2023 and a date on or after
            ' 01-Jul-2023, codes 1088 and 1089 return the rate without any non-filer change.
            If gCurrentFormCode = "27EQ" Then
                dDefaultRate = 5
                If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= "01-Jul-2023" Then
                    Select Case cmbOtherSectionCode.Text
                        Case "1088", "1089"
                            dDefaultRate = 20
                            Return CRate
                        Case Else
                            dDefaultRate = 5
                    End Select
                End If

            Else
                dDefaultRate = 20
            End If

            dcrat = 0
            cr1 = CRate * 2
            or1 = orgDefaultRate * 2
            MinimumNonFilerRate = 5
            ' A placeholder PAN outside 27EQ with a rate of 20 or less doubles only for the listed
            ' sections. Every other section keeps its rate and gets no 5 floor, so 20 for
            ' 393(1)-8(i) stays 20.
            If (CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED") And orgDefaultRate <= dDefaultRate And gCurrentFormCode <> "27EQ" Then
                Select Case cmbOtherSectionCode.Text
                    Case "393(3)-6", "194F", "393(2)-1", "393(2)-2", "393(2)-2", "393(2)-3", "393(2)-4.E(a)", "393(2)-4.E(b)"
                        dcrat = orgDefaultRate * 2
                    Case Else
                        dcrat = orgDefaultRate

                End Select
            Else
                If cr1 > or1 Then
                    If cr1 > MinimumNonFilerRate Then
                        dcrat = cr1
                    Else
                        dcrat = MinimumNonFilerRate
                    End If
                Else
                    If or1 > MinimumNonFilerRate Then
                        dcrat = or1
                    Else
                        dcrat = MinimumNonFilerRate
                    End If
                End If

            End If
            ' 27EQ has a cap: when the doubled rate goes above 10 the result is 10. CRate 6 gives
            ' 10 instead of 12, while CRate 1 still gives the floor of 5.
            If gCurrentFormCode = "27EQ" And cr1 > 10.0 Then
                dcrat = 10.0
            End If
            Return dcrat
        Else
            Return CRate
        End If
    End Function
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        ' An amount of zero or less selects index 2, anything else selects index 1. The selection
        ' change then fires cmbTotalAmountDeposited_SelectedIndexChanged, which sets
        ' IsTotalAmountDeposited from the item text.
        If Val(Me.TextBox5.Text) <= 0 Then
            Me.cmbTotalAmountDeposited.SelectedIndex = 2
        Else
            Me.cmbTotalAmountDeposited.SelectedIndex = 1
        End If
    End Sub
    Private Sub cmbOtherSectionCode_MouseHover(sender As Object, e As EventArgs) Handles cmbOtherSectionCode26.MouseHover
        ' From financial year 2026 the 2026 combo is brought in front of the older one. The
        ' tooltip then shows lblTCSDropCap's text, wrapped by SetWidth, at btnInfo for four
        ' seconds, and any error is ignored.
        cmbOtherSectionCode.SendToBack()
        If gCurrentFinyear >= 2026 Then
            cmbOtherSectionCode26.BringToFront()
        End If

        Try
            tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
        Catch ex As Exception

        End Try

    End Sub
    'Section 2026
    Private Sub txtUniqueIdForm121_TextChanged(sender As Object, e As EventArgs) Handles txtUniqueIdForm121.TextChanged
        ' Copied into the transaction on every keystroke, so it always matches the text box.
        objTransaction.UniqueIdForm121 = txtUniqueIdForm121.Text
    End Sub

    Private Sub CmbtxtNatureRemittance_MouseHover(sender As Object, e As EventArgs) Handles CmbtxtNatureRemittance.MouseHover
        Try
            ' Clearing first keeps one tooltip, which shows the combo's current text.
            tooltipNR.RemoveAll()
            tooltipNR.SetToolTip(CmbtxtNatureRemittance, sender.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Wraps text by adding words, each followed by a space, and breaking only after the buffer
    ''' goes past 80 characters, so a line can run over 80. With nine-letter words each word adds
    ''' 10, and a break comes after 90. Text of 80 characters or fewer is returned unchanged.
    ''' </summary>
    Function SetWidth(strtext As String) As String
        Dim newstr As String = ""
        Dim tempText As String = ""
        If strtext.Length > 80 Then
            For Each word As String In strtext.Split(" ")
                tempText &= word & " "
                If tempText.Length > 80 Then
                    newstr &= tempText & Environment.NewLine
                    tempText = ""
                End If
            Next
            newstr &= tempText
        Else
            newstr = strtext
        End If
        strtext = newstr
        Return strtext
    End Function
    Private Sub ShowDropdownTable(selectedSection As String,
                              Optional form As String = "")
        ' Both combo lists are closed, and DoEvents lets them repaint before the modal popup
        ' opens.
        cmbOtherSectionCode.CloseDropDown()
        cmbOtherSectionCode26.CloseDropDown()
        Application.DoEvents()

        '--- 1) load your 2026 table ──────────────────────────

        Dim dt As New DataTable
        Dim ds As New DataSet
        ' Loads every NewSections2025 row for the given form code, with quotes doubled for the SQL
        ' literal. SecCode is the column the selection handlers read back.
        Dim query As String =
    "SELECT Sec2025 as '2025', [Sl No], Sec1961 as '1961', SecCode, Nature " &
    "FROM NewSections2025 " &
    "WHERE Form='" & Replace(form, "'", "''") & "' " &
    "ORDER BY Sec2025, [Sl No]"

        dt = ClsDLDataManager.getTable(query, True, False)
        '--- 2) build the new grid ─────────────────────────────
        Dim g As New Telerik.WinControls.UI.RadGridView With {
        .DataSource = dt,
        .ReadOnly = False,
        .SelectionMode = GridViewSelectionMode.CellSelect,
        .AutoSizeColumnsMode = GridViewAutoSizeColumnsMode.Fill,
        .AllowAddNewRow = False
    }
        ' Height is the row count times a per-form factor. Anything over 600 drops to 500, so 40
        ' rows on 26Q give 760 and then 500.
        If gCurrentFormCode = "26Q" Then
            g.Height = dt.Rows.Count * 19
        ElseIf gCurrentFormCode = "27Q" Then
            g.Height = dt.Rows.Count * 24
        ElseIf gCurrentFormCode = "24Q" Then
            g.Height = dt.Rows.Count * 2
        ElseIf gCurrentFormCode = "27EQ" Then
            g.Height = dt.Rows.Count * 12
        End If
        If g.Height > 600 Then
            g.Height = 500
        End If

        g.ShowGroupPanel = False
        ' The grid width is the primary screen's working-area width divided by 1.8.
        g.Width = CInt(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 1.8)

        ''Add Checkbox In 1st col
        Dim checkboxColumn As New GridViewCheckBoxColumn()
        checkboxColumn.HeaderText = ""
        checkboxColumn.Width = 10
        ' Putting the checkbox column at index 0 is why the loop below starts at 1, leaving only
        ' the checkbox editable. It is also why CellClick tests ColumnIndex 0.
        g.Columns.Insert(0, checkboxColumn)


        g.BestFitColumns()

        g.EnableSorting = False
        g.AllowAddNewRow = False


        For i As Integer = 1 To g.Columns.Count - 1
            g.Columns(i).ReadOnly = True
        Next
        '--- 3) put it into a small Form instead of an Overlay ────
        Dim f As New WinFormsStandIn.Form With {
        .Name = "popup",
        .Text = "Select New Section",
        .TopMost = False,
        .FormBorderStyle = FormBorderStyle.SizableToolWindow,
        .StartPosition = FormStartPosition.Manual
    }

        ' place it under your combo
        Dim loc = cmbOtherSectionCode26.PointToScreen(New Point(0, cmbOtherSectionCode26.Height))
        f.Location = loc
        f.Size = g.Size
        ' An empty or nearly empty table still gets a usable window 150 high.
        If f.Height < 20 Then
            f.Height = 150
        End If

        If f.Height > 600 Then
            f.Height = 500
        End If
        f.Controls.Add(g)
        g.Dock = DockStyle.Fill

        '--- hook up selection ──────────────────────────────────
        g.MultiSelect = False
        g.SelectionMode = GridViewSelectionMode.CellSelect


        ' Once binding finishes, SelectRowByRowId selects row 1. Cell value changes go to
        ' HandleCheckboxChange.
        AddHandler g.DataBindingComplete,
        Sub(s, e) SelectRowByRowId(g, 1)

        '' Add ToggleState checkbox handler
        AddHandler g.CellValueChanged, AddressOf HandleCheckboxChange

        AddHandler g.KeyDown,
       Sub(s, e)
           ' Enter commits the current row's SecCode to SecCode2026 and the combo text, then
           ' closes the popup. Setting Handled stops the grid's own Enter handling.
           If e.KeyCode = Keys.Enter Then
               Dim gv = DirectCast(s, RadGridView)
               If gv.CurrentRow IsNot Nothing AndAlso gv.CurrentRow.Index >= 0 Then
                   Dim modifiedSection = gv.CurrentRow.Cells("SecCode").Value.ToString
                   SecCode2026 = modifiedSection
                   cmbOtherSectionCode.Text = modifiedSection
                   ' OK—commit it and close the popup
                   f.Close()
               End If
               e.Handled = True
           End If
       End Sub

        AddHandler g.CellClick,
    Sub(s, e)
        Dim gv = CType(s, RadGridView)
        ' Only a click on the checkbox column commits a row. This path sets SelectedItem where the
        ' Enter path sets Text.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            ' 1) make sure I know exactly which row got clicked
            Dim clicked = gv.Rows(e.RowIndex)
            Dim modifiedSection = clicked.Cells("SecCode").Value.ToString
            SecCode2026 = modifiedSection
            ' commit the chosen value right away:
            cmbOtherSectionCode.SelectedItem = modifiedSection
            ' close the popup immediately
            f.Close()
        End If
    End Sub

        ' MouseDown disables the 2026 combo, and this handler re-enables it on any close,
        ' including the window's own close button.
        AddHandler f.FormClosing,
    Sub(s, e)
        ' re-enable it when the popup really goes away
        cmbOtherSectionCode26.Enabled = True
    End Sub


        ' ShowDialog blocks until the popup closes. The form and its grid are then disposed.
        f.ShowDialog()
        f.Dispose()

    End Sub
    Private Sub cmbOtherSectionCode_Click(sender As Object, e As EventArgs) Handles cmbOtherSectionCode26.Click
        ' Hides the info button and closes the combo's own list, so only the popup grid is used
        ' for choosing.
        btnInfo.Visible = False
        cmbOtherSectionCode26.Enabled = True
        cmbOtherSectionCode26.CloseDropDown()
    End Sub

    ''' <summary>
    ''' Order matters here. The lists are closed and the combo disabled until the popup closes. The
    ''' nature text for SecCode2026 goes into btnInfo.Tag and the label. The current section is
    ''' mapped through GetActualSection1961 and then GetActualSection2025 before the popup opens for
    ''' gCurrentFormCode.
    ''' </summary>
    Private Sub cmbOtherSectionCode_MouseDown(sender As Object, e As MouseEventArgs) Handles cmbOtherSectionCode26.MouseDown
        btnInfo.Visible = False
        Dim section As String = cmbOtherSectionCode.Text
        cmbOtherSectionCode.CloseDropDown()

        cmbOtherSectionCode26.CloseDropDown()
        cmbOtherSectionCode26.Enabled = False
        btnInfo.Tag = GetNewYearSectionCodesNature(SecCode2026)

        section = GetActualSection2025(GetActualSection1961(section))

        lblTCSDropCap.Text = btnInfo.Tag
        ShowDropdownTable(section, gCurrentFormCode)
    End Sub
    ''' <summary>
    ''' Returns Sec2025 and [Sl No] joined by "-" for a code on the current form. It returns an
    ''' empty string before financial year 2026, and Nothing for an empty code. When CmbSelectedText
    ''' is not blank, the query also has to match that combined text, which chooses among rows that
    ''' share a SecCode.
    ''' </summary>
    Public Function GetNewYearSectionCodesFrom1991Codes(ByVal strCode As String) As String
        If strCode = "" Then
            Exit Function
        End If
        Dim strSection2026 As String = ""
        If gCurrentFinyear >= 2026 Then
            strCode = GetActualSection2025(GetActualSection1961(strCode))
            If CmbSelectedText.Trim = "" Then
                strSection2026 = ClsDLDataManager.GetScalarValue("SELECT Sec2025 + '-' + [Sl No] FROM NewSections2025 WHERE SecCode='" & Replace(strCode, "'", "''") & "' AND Form='" & Replace(gCurrentFormCode, "'", "''") & "'")
            Else
                strSection2026 = ClsDLDataManager.GetScalarValue("SELECT Sec2025 + '-' + [Sl No] FROM NewSections2025 WHERE SecCode='" & Replace(strCode, "'", "''") & "' AND Sec2025 + '-' + [Sl No]='" & Replace(CmbSelectedText, "'", "''") & "' AND Form='" & Replace(gCurrentFormCode, "'", "''") & "'")

            End If
        End If
        Return strSection2026
    End Function

End Class
