' Sets up this transaction form when it loads and handles the ways it closes. Load hides some
' controls and reads the organisation type. It then fills the remarks list and the form, and shows
' or hides field groups by the global form code: 24Q/26Q, 27Q, or anything else with TCS wording.
' For a new entry it copies any blank "Oth" rate from its "Act" rate, then sets Save New and Save
' Next from Newtransation and from the current row of FrmTransactionParameter's deductee grid.
' Cancel, ToolStripButton6 and Esc all close the form. Option Compare Text makes string checks
' such as gCurrentFormCode = "26Q" case-insensitive.
Option Compare Text

#Region "Namespaces"
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
#End Region

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "Declarations"

#End Region

    Private Sub tlsBtnOtherCalcCancel_Click(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcCancel.Click
        Me.Close()
    End Sub
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Clears the shared FrmTransactionParameter reference first, then asks FrmRegular to open the
    ''' transaction again for the current form code.
    ''' </summary>
    Sub FillDataGridBeforeClosing()
        FrmTransactionParameter = Nothing
        FrmRegular.OpenTransaction(gCurrentFormCode)
    End Sub
    ''' <summary>
    ''' A grid that is Nothing, or one with rows but no columns, counts as blank. A grid with no
    ''' rows counts as not blank.
    ''' </summary>
    Private Function IsTelerikGridVisuallyBlank(grid As Telerik.WinControls.UI.RadGridView) As Boolean
        ' Return True if the first row holds values but none of them is shown
        If grid Is Nothing Then Return True
        If grid.Rows.Count = 0 Then Return False
        If grid.Columns.Count = 0 Then Return True

        ' Check visible cells in the first row (limited to the first 11 columns for speed)
        grid.Rows(0).EnsureVisible()
        ' The first row is scrolled into view, and the grid is redrawn with pending messages
        ' pumped, so that its cell elements exist before GetCellElement is called. DoEvents can
        ' also run other queued event handlers at this point.
        grid.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Dim hasAnyValues As Boolean = False
        Dim allVisibleValuesEmpty As Boolean = True

        ' Math.Min(Count - 1, 10) bounds the index. With 25 columns colIndex runs 0 to 10; with 3
        ' columns it runs 0 to 2.
        For colIndex As Integer = 0 To Math.Min(grid.Columns.Count - 1, 10)
            ' Check actual cell value
            Dim cellValue As String = Convert.ToString(grid.Rows(0).Cells(colIndex).Value)

            ' Cells whose value is empty or whitespace change neither flag.
            If Not String.IsNullOrWhiteSpace(cellValue) Then
                hasAnyValues = True

                ' Check visual representation
                Dim cellElement As Telerik.WinControls.UI.GridCellElement =
                grid.TableElement.GetCellElement(grid.Rows(0), grid.Columns(colIndex))

                ' A cell that has a value but no cell element leaves allVisibleValuesEmpty True,
                ' so it counts as a value that is not shown.
                If cellElement IsNot Nothing Then
                    Dim visualValue As String = Convert.ToString(cellElement.Value)
                    If Not String.IsNullOrWhiteSpace(visualValue) Then
                        allVisibleValuesEmpty = False
                        ' The first cell that shows text settles the result as False, so the
                        ' remaining columns are not checked.
                        Exit For
                    End If
                End If
            End If
        Next

        ' Return True if we found values in cells but none visible (ghost rows)
        If hasAnyValues AndAlso allVisibleValuesEmpty Then
            Return True
        End If


        ' Also reached when none of the checked cells holds a value.
        Return False
    End Function

    Private Sub frmOtherSectionCalculation2026_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Character code 27 is the Escape key. Dispose after Close releases the form at once, so
        ' this instance cannot be shown again.
        If Asc(e.KeyChar) = 27 Then   'Esc
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub frmOtherSectionCalculation2026_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        btnInfo.Visible = False
        IsNewRegime27Q.Visible = False
        ChangeBackGroundImage(Me)
        CheckBox4.Visible = False
        CheckBox5.Visible = False
        chkSurchargeCheck.Visible = False
        LoadType1 = True
        ' Because And does not short-circuit, both sides are evaluated. The threshold box is
        ' ticked only for 26Q in financial year 2025 or later; 2024 leaves it as it was.
        If gCurrentFinyear >= 2025 And gCurrentFormCode = "26Q" Then
            threshLimit.Checked = True
            ObjTransaction.IsThreshHold = 1
        End If
        chkLRSRemittance.Checked = False
        ' The disabled PPO reference box takes the slot of the deductee code combo, which is
        ' hidden.
        txtEmpRefPPO.Location = CboDeducteeCode.Location
        txtEmpRefPPO.Enabled = False
        CboDeducteeCode.Visible = False
        ' Single quotes in the organisation ID are doubled before it goes into the SQL literal, so
        ' O'X becomes O''X. This query runs before the Try, so its errors are not handled by the
        ' catch below.
        iStrOrgType = GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "'")
        Try

            Clslogger.LogInfo(" Entering FrfrmOtherSectionCalculation2026")

            ' The original FrmRegular caption is kept so that the section heading added near the
            ' end of this method is appended to it. Without this, headings would pile up on
            ' repeated loads.
            RegCap = FrmRegular.Text
            ChallanFormCheck = FromTransaction

            FillRemarksCombo()

            ' For 26Q, 27Q and 27EQ the label is moved into GroupBox1 at (12, 48) and restyled,
            ' but it stays hidden.
            If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then

                lblDeducteeCode.Left = 12
                lblDeducteeCode.Top = 48
                lblDeducteeCode.AutoSize = True
                GroupBox1.Controls.Add(lblDeducteeCode)
                lblDeducteeCode.BringToFront()
                lblDeducteeCode.BorderStyle = BorderStyle.None
                lblDeducteeCode.ForeColor = System.Drawing.Color.Black
                lblDeducteeCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                lblDeducteeCode.Visible = False
            End If

            Fillform()
            ' Case Else takes every code not listed, 27EQ included, and gives it the TCS captions
            ' and a 15-character purchase-value limit.
            Select Case gCurrentFormCode
                Case "24Q", "26Q"

                    ' Button1 is shown only for 24Q in quarter 4. For 26Q in any quarter it is
                    ' hidden.
                    If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 Then
                        Button1.Visible = True
                    Else
                        Button1.Visible = False
                    End If
                    LblTDSrateITACT.Visible = False
                    LblNatureRemittance.Visible = False
                    LblUniqueAck15CA.Visible = False
                    LblCountryRemittance.Visible = False
                    Label2.Visible = False
                    lblstarnature.Visible = False

                    CmbtxtTdsDTaa.Visible = False
                    CmbtxtNatureRemittance.Visible = False
                    txtUniqAck15CA.Visible = False
                    CmbtxtCountryremittance.Visible = False

                    CmbtxtTdsDTaa.Text = ""
                    CmbtxtNatureRemittance.Text = ""
                    txtUniqAck15CA.Text = ""
                    CmbtxtCountryremittance.Text = ""

                    Lbl20.Text = "TDS Rate"
                    Lbl23.Text = "TDS Rate(if Edit)"
                    Label9.Text = "M. Rate at which tax deducted"
                    LblDesc.Text = "Description of Payment(Optional)"
                    CheckBox1.Visible = False

                    RadLabel3.Visible = False
                    lblDedAddress.Visible = False
                    RadLabel3.Visible = False
                    lblDedContactNo.Visible = False
                    lblDedEmailId.Visible = False
                    lblDedTIN.Visible = False
                    lblChallanDeposited.Visible = False
                    lblDateOfChallan.Visible = False

                    txtDedAddress.Visible = False
                    txtDedContactNo.Visible = False
                    txtDedEmailId.Visible = False
                    txtDedTIN.Visible = False
                    txtChallanDeposited.Visible = False
                    txtDateOfChallan.Visible = False
                Case "27Q"

                    LblTDSrateITACT.Visible = True
                    LblNatureRemittance.Visible = True
                    LblUniqueAck15CA.Visible = True
                    LblCountryRemittance.Visible = True
                    Label2.Visible = True
                    lblstarnature.Visible = True
                    lblChallanDeposited.Visible = False
                    lblDateOfChallan.Visible = False

                    CmbtxtTdsDTaa.Visible = True
                    CmbtxtNatureRemittance.Visible = True
                    HLP2.Visible = True
                    txtUniqAck15CA.Visible = True
                    CmbtxtCountryremittance.Visible = True

                    txtChallanDeposited.Visible = False
                    txtDateOfChallan.Visible = False

                    ' For 27Q the remittance fields are cleared only when no transaction is
                    ' loaded. The other branches clear them every time.
                    If Len(gCurrentTransaction) < 1 Then
                        CmbtxtTdsDTaa.Text = ""
                        CmbtxtNatureRemittance.Text = ""
                        txtUniqAck15CA.Text = ""
                        CmbtxtCountryremittance.Text = ""
                    End If

                    Lbl20.Text = "TDS Rate"
                    Lbl23.Text = "TDS Rate(if Edit)"
                    Label9.Text = "Tax deducted at source(Prescribed/Normal Rate)"
                    LblDesc.Text = "Description of Payment(Optional)"
                    ' 27Q caps the purchase value at 12 characters and the Else branch at 15. The
                    ' 24Q/26Q branch leaves MaxLength unchanged.
                    TxtTotalValueofPurchase.MaxLength = 12
                    Button1.Visible = False

                    CheckBox1.Visible = False
                    ' The deductee address, contact, email and TIN fields appear only for years
                    ' after 2015. For example, 2016 shows them and 2015 hides them.
                    If gCurrentFinyear > 2015 Then
                        lblDedAddress.Visible = True
                        RadLabel3.Visible = True
                        lblDedContactNo.Visible = True
                        lblDedEmailId.Visible = True
                        lblDedTIN.Visible = True
                        txtDedAddress.Visible = True
                        txtDedContactNo.Visible = True
                        txtDedEmailId.Visible = True
                        txtDedTIN.Visible = True
                    Else
                        lblDedAddress.Visible = False
                        RadLabel3.Visible = False
                        lblDedContactNo.Visible = False
                        lblDedEmailId.Visible = False
                        lblDedTIN.Visible = False
                        txtDedAddress.Visible = False
                        txtDedContactNo.Visible = False
                        txtDedEmailId.Visible = False
                        txtDedTIN.Visible = False
                    End If
                Case Else

                    LblTDSrateITACT.Visible = False
                    LblNatureRemittance.Visible = False
                    LblUniqueAck15CA.Visible = False
                    LblCountryRemittance.Visible = False
                    Label2.Visible = False
                    lblstarnature.Visible = False
                    lblChallanDeposited.Visible = False
                    lblDateOfChallan.Visible = False

                    CmbtxtTdsDTaa.Visible = False
                    CmbtxtNatureRemittance.Visible = False
                    txtUniqAck15CA.Visible = False
                    CmbtxtCountryremittance.Visible = False
                    txtChallanDeposited.Visible = False
                    txtDateOfChallan.Visible = False

                    CmbtxtTdsDTaa.Text = ""
                    CmbtxtNatureRemittance.Text = ""
                    txtUniqAck15CA.Text = ""
                    CmbtxtCountryremittance.Text = ""
                    Lbl20.Text = "TCS Rate"
                    Lbl23.Text = "TCS Rate(if Edit)"

                    LblDesc.Text = "Description of Collection(Optional)"
                    TxtTotalValueofPurchase.MaxLength = 15
                    Button1.Visible = False
                    ' CheckBox1 is visible only for financial years before 2017.
                    If gCurrentFinyear < 2017 Then
                        CheckBox1.Visible = True
                    Else
                        CheckBox1.Visible = False
                    End If
                    lblDedAddress.Visible = False
                    RadLabel3.Visible = False
                    lblDedContactNo.Visible = False
                    lblDedEmailId.Visible = False
                    lblDedTIN.Visible = False
                    txtDedAddress.Visible = False
                    txtDedContactNo.Visible = False
                    txtDedEmailId.Visible = False
                    txtDedTIN.Visible = False

            End Select
            FirstTimeLoad = False

            ' For a new entry, each Oth rate that reads as zero takes the matching Act rate; Val
            ' of blank text is also 0. The total is then rebuilt. For example, 2 + 0.2 + 0.044 + 0
            ' is formatted as "2.2440".
            If Len(gCurrentTransaction) < 1 Then
                If Val(txtOtherRateTDSOth.Text) = 0 Then txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                If Val(txtOtherRateSurchargeOth.Text) = 0 Then txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                If Val(txtOtherRateECOth.Text) = 0 Then txtOtherRateECOth.Text = txtOtherRateECAct.Text
                If Val(txtOtherRateSHECOth.Text) = 0 Then txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + _
                                                   Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000")
            End If

            ' 24Q hides the surcharge panel and unticks the surcharge boxes, whatever the code
            ' above set.
            If gCurrentFormCode = "24Q" Then
                PnlSurch201327Q.Visible = False
                CheckBox2.Checked = False
                CheckBox3.Checked = False
                chkSurchargeCheck.Checked = False
            End If

            ' A new entry starts on the first item of each deductee list. If any of these steps
            ' throws, the catch keeps the same button states and clears all three selections to
            ' -1.
            If Newtransation Then
                Try
                    TlsBtnSaveNew.Enabled = True
                    tlsBtnSaveNext.Enabled = False
                    CboDeDeducteeName.Refresh()
                    CboDeducteeCode.Refresh()
                    CboDeducteePAN.Refresh()
                    CboDeducteeCode.SelectedIndex = 0
                    CboDeDeducteeName.SelectedIndex = 0
                    CboDeducteePAN.SelectedIndex = 0
                Catch ex As Exception
                    TlsBtnSaveNew.Enabled = True
                    tlsBtnSaveNext.Enabled = False
                    CboDeducteeCode.SelectedIndex = -1
                    CboDeDeducteeName.SelectedIndex = -1
                    CboDeducteePAN.SelectedIndex = -1
                End Try
            ElseIf Not Newtransation Then
                tlsBtnSaveNext.Enabled = True
                TlsBtnSaveNew.Enabled = False
            End If

            Try
                If FrmTransactionParameter.Dgv_Deductee.Rows.Count > 0 Then
                    ' Save Next is disabled on the last grid row. With 5 rows and the current
                    ' index at 4 it is disabled; at index 3 it is enabled. Any error, such as
                    ' FrmTransactionParameter being Nothing or there being no current row, is
                    ' ignored, and the button keeps the state set above.
                    If FrmTransactionParameter.Dgv_Deductee.CurrentRow.Index >= FrmTransactionParameter.Dgv_Deductee.Rows.Count - 1 Then
                        tlsBtnSaveNext.Enabled = False
                    Else
                        tlsBtnSaveNext.Enabled = True
                    End If
                End If
            Catch ex As Exception
            End Try
            cmbChlnSerial.Focus()
            cmbChlnSerial.Select()

            Try
                ' The purchase value box comes first in tab order, followed by DateTimePicker1.
                TxtTotalValueofPurchase.TabIndex = 0
                DateTimePicker1.TabIndex = 1
            Catch ex As Exception
            End Try

            Try
                ' The caption is RegCap plus the heading for the selected section code. If
                ' building it fails, the caption stays unchanged.
                FrmRegular.Text = RegCap & GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.Text.Trim), False)
            Catch ex As Exception
            End Try
            chkLRSRemittance.Visible = False
            lblMsg26Q194I194A.Visible = False
            lblMsg26Q194I194A.Text = ""
        Catch ex As Exception
            ' Any other error in setup shows the standard message and logs the exception, then
            ' leaves the form as far as it got.
            Call getErrorMsg()
            Call Clslogger.LogInfo(ex)
            Exit Sub
        End Try
    End Sub

End Class
