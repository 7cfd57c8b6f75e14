' Handles two selections on the deductee form: picking a challan and opening a deductee for
' viewing. SelectChallan stores the chosen challan's id, organisation id and record flag in shared
' state, reloads the deductee grid for that challan, and resets and locks the detail controls.
' SelectDeducteeDoubleClick then reads the current row of that deductee grid into the detail
' controls. It maps stored codes to display values, shows or hides fields by financial year and
' form code, and finishes with FillData and GetCertificateNumber. So SelectChallan must run first,
' because the second method reads the grid the first one fills. Option Compare Text makes every
' "=" string test below case-insensitive, so "y" matches "Y" and "update" matches "UPDATE".
Option Compare Text

Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Any argument other than -1 reads the challan grid's first row, not the row at that index.
    ''' The default -1 reads the grid's current row instead.
    ''' </summary>
    Friend Sub SelectChallan(Optional ByVal sind As Integer = -1)
        If sind <> -1 Then
            ' An empty challan grid leaves everything unchanged, including the deductee grid and
            ' the global challan ids.
            If DGChallanC3.RowCount > 0 Then
                ' A blank or null challan id skips the whole reload, because Convert.ToString
                ' gives an empty string and Len returns 0.
                If Len(Convert.ToString(DGChallanC3.Rows(0).Cells("Challanid").Value)) > 0 Then
                    gCurrentChallan = Convert.ToString(DGChallanC3.Rows(0).Cells("Challanid").Value)
                    My.Settings.gCurrentOrgID = Convert.ToString(DGChallanC3.Rows(0).Cells("Orgid").Value)
                    gCurrentFinyear = gCurrentFinyear
                    sAddFagCH = Convert.ToString(DGChallanC3.Rows(0).Cells("Record Flag").Value)
                    ' Detaches the previous challan's deductees before the grid is refilled for
                    ' the new challan id, organisation id, year and the sFSelDD filter.
                    DGDeducteeC3.DataSource = Nothing
                    FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
                    Desablecontrol(Me.GroupBox2)
                    Me.btnModify.Visible = True
                    Clearcontrol(Me.GroupBox1)
                    Me.lbPan.Text = ""
                    ' False marks that the detail fields no longer hold a loaded deductee.
                    ' SelectDeducteeDoubleClick sets it back to True before calling FillData.
                    bfill = False
                    sShowCountDeductee()

                    ' GroupBox1 is cleared first and then disabled, so the emptied detail fields
                    ' stay read-only until Modify is used.
                    Desablecontrol(Me.GroupBox1)
                    Call ShowChallanTransactionAmt()
                End If
            End If
        Else
            ' With no current challan row, only the deductee grid is cleared. The stored challan,
            ' organisation and flag values keep their previous contents.
            If DGChallanC3.CurrentRow Is Nothing Then
                DGDeducteeC3.DataSource = Nothing
            Else
                ' An index of -1 resets and locks the detail controls but neither refills the
                ' deductee grid nor changes the stored challan values.
                If DGChallanC3.CurrentRow.Index <> -1 Then
                    If Len(Convert.ToString(DGChallanC3.CurrentRow.Cells("Challanid").Value)) > 0 Then
                        gCurrentChallan = Convert.ToString(DGChallanC3.CurrentRow.Cells("Challanid").Value)
                        My.Settings.gCurrentOrgID = Convert.ToString(DGChallanC3.CurrentRow.Cells("Orgid").Value)
                        gCurrentFinyear = gCurrentFinyear
                        sAddFagCH = Convert.ToString(DGChallanC3.CurrentRow.Cells("Record Flag").Value)
                        DGDeducteeC3.DataSource = Nothing
                        FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
                        Desablecontrol(Me.GroupBox2)
                        Me.btnModify.Visible = True
                        Clearcontrol(Me.GroupBox1)
                        Me.lbPan.Text = ""
                        bfill = False
                        sShowCountDeductee()

                        Desablecontrol(Me.GroupBox1)
                        Call ShowChallanTransactionAmt()
                    End If
                Else
                    ' The deductee count is not refreshed here, unlike the branches that reload
                    ' the grid.
                    DGDeducteeC3.DataSource = Nothing
                    Desablecontrol(Me.GroupBox2)
                    Me.btnModify.Visible = True
                    Clearcontrol(Me.GroupBox1)
                    Me.lbPan.Text = ""
                    bfill = False

                    Desablecontrol(Me.GroupBox1)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current deductee grid row into the detail controls in view mode, with editing
    ''' disabled and add mode off.
    ''' </summary>
    Private Sub SelectDeducteeDoubleClick()
        bAddNew = False
        Me.lbPan.Text = ""
        Desablecontrol(Me.GroupBox1)
        Desablecontrol(Me.GroupBox2)
        txtAmtpaymentA.Enabled = False
        txtAmtpaymentB.Enabled = False
        txtDatePaymentDate.Enabled = False
        Me.btnModify.Visible = True
        txtDeducteeName.Visible = True
        lstviewDeductee.Visible = False
        Clearcontrol(Me.GroupBox1)
        showbutton()
        checkFvuMode = ""
        sPan = ""

        ' For years from 2016 on, the newer flags, panels and Form 121 ids are reset before the
        ' row is read, so a previously viewed row's values do not carry over. The panels are shown
        ' again only for years from 2026 on.
        If gCurrentFinyear >= 2016 Then
            chkAmtDeposited.Checked = False
            chkNewRegime.Checked = False
            chkGrossedUp.Checked = False
            chkAmtDepositedUser.Checked = False
            chkNewRegimeUser.Checked = False
            chkGrossedUpUser.Checked = False
            Panel3.Visible = False
            Panel10.Visible = False
            Panel10.Enabled = False
            RadLabel32.Visible = False
            RadLabel35.Visible = False
            txtUniqueIdForm121A.Text = ""
            txtUniqueIdForm121C.Text = ""
            Application.DoEvents()
        End If

        ' Without a current row the method exits before GetCertificateNumber. A row index of -1
        ' still reaches that call further down.
        If DGDeducteeC3.CurrentRow Is Nothing Then Exit Sub
        ' The same index reads values from ChildRows and writes the first cell through Rows, so
        ' both collections must list rows in the same order.
        Dim keyIndex As Integer = DGDeducteeC3.MasterView.CurrentRow.Index
        If keyIndex <> -1 Then
            If Len(Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("DeducteeID").Value)) > 0 Then
                DGDeducteeC3.Rows(keyIndex).Cells(0).Value = True
                sDDID = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("DeducteeID").Value)
                sDDTransationID = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Transactionid").Value)
                If Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Record Flag").Value) = "A" Then
                    sAddFag = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Record Flag").Value).ToString
                Else
                    sAddFag = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Record Flag").Value).ToString
                End If
                Me.txt1.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Name").Value)
                Me.txt2.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("PAN").Value)
                Me.txt3.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Amount Paid").Value)
                Me.txt4.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Surcharge").Value)
                Me.txt5.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("TotalTaxDeducted").Value)
                ' Both dates pass through FormatDate_ddmmyyyy before display.
                Me.txt6.Text = Convert.ToString(FormatDate_ddmmyyyy(DGDeducteeC3.ChildRows(keyIndex).Cells("Date of Deduction").Value))
                ' If a contact column is missing or a value fails to convert, the remaining
                ' contact fields stay as Clearcontrol left them. The Correction boxes start with
                ' the same stored values as the display boxes.
                Try
                    Me.txtDedEmailID.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("EmailId").Value)
                    Me.txtDedAddress.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Address").Value)
                    Me.txtDedContactNo.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("ContactNo").Value)
                    Me.txtDedTIN.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("TIN").Value)

                    Me.txtDedAddressCorrection.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Address").Value)
                    Me.txtDedContactNoCorrection.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("ContactNo").Value)
                    Me.txtDedTINCorrection.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("TIN").Value)
                    Me.txtDedEmailIDCorrection.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("EmailId").Value)

                Catch ex As Exception

                End Try

                Me.txt7.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("RecptType").Value)
                ' TDS is shown with two decimals; for example, 1500 becomes "1500.00". There is no
                ' Try here, so a null TDS value raises an error.
                Me.txt8.Text = Convert.ToString(CDec(DGDeducteeC3.ChildRows(keyIndex).Cells("TDS").Value).ToString("f2"))
                Try
                    ' These two amounts are guarded individually. On failure the box keeps
                    ' whatever it held before.
                    Me.txt14.Text = Convert.ToString(CDec(DGDeducteeC3.ChildRows(keyIndex).Cells("AmtPaidExeedOneCrore").Value).ToString("f2"))
                Catch ex As Exception

                End Try
                Try
                    Me.txt15.Text = Convert.ToString(CDec(DGDeducteeC3.ChildRows(keyIndex).Cells("AmtPaidExeedTwentyLakh").Value).ToString("f2"))
                Catch ex As Exception

                End Try
                Dim dblCess As Double = 0.0
                ' Cess is shown as the sum of Education Cess and SHEC; for example, 20 and 10 show
                ' as "30". CDbl raises an error if either value is null.
                dblCess = CDbl(DGDeducteeC3.ChildRows(keyIndex).Cells("Education Cess").Value) + CDbl(DGDeducteeC3.ChildRows(keyIndex).Cells("SHEC").Value)
                Me.txt9.Text = Convert.ToString(dblCess)
                Me.txt10.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Rate").Value)
                Me.txt11.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Reason for Lower").Value)
                Me.txt12.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("TotalTaxDeposited").Value)
                Me.txt13.Text = Convert.ToString(FormatDate_ddmmyyyy(DGDeducteeC3.ChildRows(keyIndex).Cells("Date of Payment").Value))

                If gCurrentFinyear >= 2013 Then
                    If gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" Then
                        Try
                            Me.chkIsTDSliable27EQSubmitted.Checked = CBool(DGDeducteeC3.ChildRows(keyIndex).Cells("IsTDSliable27EQ").Value)
                        Catch ex As Exception

                        End Try
                    End If
                    Dim sSect As String = ""
                    ' A null section code becomes an empty string, which falls through to the
                    ' final Else and displays as blank.
                    sSect = IIf(IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("Sectioncode").Value), "", DGDeducteeC3.ChildRows(keyIndex).Cells("Sectioncode").Value)
                    ' Display codes depend on section and Option1. 94I shows as 4IA when Option1
                    ' is "6" and 4IB when it is "7". 94J shows as 4JA for "3" and 4JB for "4".
                    ' Both 94LA and 4LA display as 94L. Any other section is shown unchanged.
                    If sSect = "94I" Then
                        If (DGDeducteeC3.ChildRows(keyIndex).Cells("Option1").Value = "6") Then
                            Me.txtSection10.Text = "4IA"
                        ElseIf DGDeducteeC3.ChildRows(keyIndex).Cells("Option1").Value = "7" Then
                            Me.txtSection10.Text = "4IB"
                        Else
                            Me.txtSection10.Text = sSect
                        End If

                    ElseIf sSect = "94J" Then
                        If (DGDeducteeC3.ChildRows(keyIndex).Cells("Option1").Value = "3") Then
                            Me.txtSection10.Text = "4JA"
                        ElseIf DGDeducteeC3.ChildRows(keyIndex).Cells("Option1").Value = "4" Then
                            Me.txtSection10.Text = "4JB"
                        Else
                            Me.txtSection10.Text = sSect
                        End If

                    ElseIf sSect = "94LA" Or sSect = "4LA" Then
                        Me.txtSection10.Text = "94L"
                    Else
                        Me.txtSection10.Text = sSect
                    End If

                    Me.txtCertno10.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("CertificateNo").Value)

                    Dim Ind1 As Integer = 0
                    ' Maps the rate type to a combo position: "A" gives 1, "B" gives 2, and
                    ' anything else, including a null that prints as empty, gives 0.
                    Select Case DGDeducteeC3.ChildRows(keyIndex).Cells("TDSDTAARate").Value.ToString
                        Case "A"
                            Ind1 = 1
                        Case "B"
                            Ind1 = 2
                        Case Else
                            Ind1 = 0
                    End Select
                    CmbTdsDTaa.SelectedIndex = Ind1

                    Dim sNat As String = ""

                    ' A null or empty nature code becomes -1. Any other value is kept as text and
                    ' converted with CInt below.
                    sNat = IIf((IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("Natureofremittance").Value) = True Or DGDeducteeC3.ChildRows(keyIndex).Cells("Natureofremittance").Value = ""), -1, DGDeducteeC3.ChildRows(keyIndex).Cells("Natureofremittance").Value)
                    ' A positive code is looked up in DS.Tables(0) among rows with Pickcode 24 and
                    ' a matching order1. That row's Text is then matched exactly in the combo, and
                    ' position 0 is used when no item matches. For example, code 5 selects the
                    ' item whose text comes from the order1=5 row. At least one row must match,
                    ' because DRNat(0) is read directly.
                    If CInt(sNat) > 0 Then
                        Dim DRNat() As DataRow = DS.Tables(0).Select("Pickcode=24 and order1=" & CInt(sNat) & " ")
                        Me.CmbNatureRemittance.SelectedIndex = IIf(Me.CmbNatureRemittance.FindStringExact(DRNat(0)("Text").ToString()) < 0, 0, Me.CmbNatureRemittance.FindStringExact(DRNat(0)("Text").ToString()))
                    Else
                        ' A code of 0 or below is used directly as the index, so -1 clears the
                        ' selection, and the text is blanked as well.
                        Me.CmbNatureRemittance.SelectedIndex = sNat
                        Me.CmbNatureRemittance.Text = ""
                    End If

                    Me.txtunAck.Text = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("UNIAckNo").Value)

                    Dim sCty As String = ""

                    ' Applies the same rules to the country code, using Pickcode 29.
                    sCty = IIf(IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("CountryMade").Value) = True Or DGDeducteeC3.ChildRows(keyIndex).Cells("CountryMade").Value = "", -1, DGDeducteeC3.ChildRows(keyIndex).Cells("CountryMade").Value)
                    If CInt(sCty) > 0 Then
                        Dim DRCty() As DataRow = DS.Tables(0).Select("Pickcode=29 and order1=" & CInt(sCty) & " ")
                        Me.CmbCountryremittance.SelectedIndex = IIf(Me.CmbCountryremittance.FindStringExact(DRCty(0)("Text").ToString()) < 0, 0, Me.CmbCountryremittance.FindStringExact(DRCty(0)("Text").ToString()))

                    Else
                        Me.CmbCountryremittance.SelectedIndex = sCty
                        Me.CmbCountryremittance.Text = ""
                    End If

                    ' Residency is filled only for Form 27EQ after 2016. "Y" selects 0, any other
                    ' non-empty value selects 1, and blank leaves no selection.
                    If (gCurrentFinyear > 2016 And gCurrentFormCode = "27EQ") Then
                        If IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("IsDeducteeResident").Value) Or DGDeducteeC3.ChildRows(keyIndex).Cells("IsDeducteeResident").Value = "" Then
                            cmbIsResStatus.SelectedIndex = -1
                        Else
                            If DGDeducteeC3.ChildRows(keyIndex).Cells("IsDeducteeResident").Value = "Y" Then
                                cmbIsResStatus.SelectedIndex = 0
                            Else
                                cmbIsResStatus.SelectedIndex = 1
                            End If
                        End If

                        ' Permanent establishment is shown only for residents. For a resident, "Y"
                        ' selects 0 and any other value selects 1. A non-resident gets no
                        ' selection, whatever the stored value is.
                        If IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("PermanentEstablishment").Value) Or DGDeducteeC3.ChildRows(keyIndex).Cells("PermanentEstablishment").Value = "" Then
                            cmbPermanentestablishment.SelectedIndex = -1
                        Else
                            If DGDeducteeC3.ChildRows(keyIndex).Cells("IsDeducteeResident").Value = "Y" Then
                                If DGDeducteeC3.ChildRows(keyIndex).Cells("PermanentEstablishment").Value = "Y" Then
                                    cmbPermanentestablishment.SelectedIndex = 0
                                Else
                                    cmbPermanentestablishment.SelectedIndex = 1
                                End If
                            Else
                                cmbPermanentestablishment.SelectedIndex = -1
                            End If
                        End If
                    Else
                        cmbIsResStatus.SelectedIndex = -1
                        cmbPermanentestablishment.SelectedIndex = -1
                    End If
                End If

                If gCurrentFinyear >= 2026 Then
                    Panel3.Visible = True
                    Panel10.Visible = True

                    ' The grossed-up and new-regime flags are shown for non-residents, which needs
                    ' index 1 and so applies only to 27EQ. They are also always shown for 27Q. For
                    ' other forms cmbIsResStatus is -1, so these fields stay hidden.
                    If cmbIsResStatus.SelectedIndex = 1 Or gCurrentFormCode = "27Q" Then
                        chkGrossedUp.Visible = True
                        chkNewRegime.Visible = True
                        chkGrossedUpUser.Visible = True
                        chkNewRegimeUser.Visible = True
                        RadLabel38.Visible = True
                        RadLabel31.Visible = True
                        RadLabel39.Visible = True
                        ' A null value counts as unchecked. The display checkbox and its User copy
                        ' always start with the same value.
                        chkGrossedUp.Checked = Not IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("IsGrossedUp").Value) AndAlso Convert.ToBoolean(DGDeducteeC3.ChildRows(keyIndex).Cells("IsGrossedUp").Value)
                        chkNewRegime.Checked = Not IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("IsNewRegime").Value) AndAlso Convert.ToBoolean(DGDeducteeC3.ChildRows(keyIndex).Cells("IsNewRegime").Value)
                        chkGrossedUpUser.Checked = Not IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("IsGrossedUp").Value) AndAlso Convert.ToBoolean(DGDeducteeC3.ChildRows(keyIndex).Cells("IsGrossedUp").Value)
                        chkNewRegimeUser.Checked = Not IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("IsNewRegime").Value) AndAlso Convert.ToBoolean(DGDeducteeC3.ChildRows(keyIndex).Cells("IsNewRegime").Value)
                    Else
                        chkGrossedUp.Visible = False
                        chkNewRegime.Visible = False
                        chkGrossedUpUser.Visible = False
                        chkNewRegimeUser.Visible = False
                        RadLabel38.Visible = False
                        RadLabel32.Visible = False
                        RadLabel35.Visible = False
                        RadLabel31.Visible = False
                        RadLabel39.Visible = False
                    End If

                    ' Only "Y" checks the deposited boxes. A null value or any other text leaves
                    ' them unchecked.
                    If IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("IsTotalAmountDeposited").Value) Then
                        chkAmtDeposited.Checked = False
                        chkAmtDepositedUser.Checked = False
                    Else
                        chkAmtDeposited.Checked = Convert.ToBoolean(IIf(DGDeducteeC3.ChildRows(keyIndex).Cells("IsTotalAmountDeposited").Value = "Y", 1, 0))
                        chkAmtDepositedUser.Checked = Convert.ToBoolean(IIf(DGDeducteeC3.ChildRows(keyIndex).Cells("IsTotalAmountDeposited").Value = "Y", 1, 0))
                    End If
                End If

                checkFvuMode = Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("FVUMode").Value)
                ' ToUpper makes both a Boolean True and the text "true" check the book-entry box.
                If Convert.ToString(DGDeducteeC3.ChildRows(keyIndex).Cells("Book Entry").Value).ToUpper = "TRUE" Then
                    Chksubbook.Checked = True
                Else
                    Chksubbook.Checked = False
                End If

                ' Set before FillData so the fill runs with the flag marking the fields as loaded
                ' from a row.
                bfill = True
                ' Flags U, D, A, UPDATE, ADD, DELETE and empty all call FillData with True, and
                ' only "O" passes False. Any other flag skips FillData entirely.
                Select Case sAddFag.ToUpper
                    Case "U"
                        FillData(sDDTransationID, True)
                    Case "D", "A", "UPDATE", "ADD", ""
                        FillData(sDDTransationID, True)
                    Case "DELETE"
                        FillData(sDDTransationID, True)
                    Case "O"
                        FillData(sDDTransationID, False)

                End Select

                ' The loaded row is left read-only, with the certificate number locked, until
                ' Modify is used.
                Desablecontrol(Me.GroupBox1)
                txtCertificateno.Enabled = False
                Me.btnModify.Visible = True
                bAddNew = False
            End If
        End If
        ' Runs for a row index of -1 or a blank deductee id as well, but not when no current row
        ' exists.
        GetCertificateNumber()
        ' From 2026 on, a non-null Form 121 id is copied into the A box and the C box is disabled.
        ' A null leaves both boxes blank, as reset earlier.
        If gCurrentFinyear >= 2026 AndAlso keyIndex <> -1 Then
            If Not IsDBNull(DGDeducteeC3.ChildRows(keyIndex).Cells("UniqueIdForm121").Value) Then
                txtUniqueIdForm121A.Text = DGDeducteeC3.ChildRows(keyIndex).Cells("UniqueIdForm121").Value
                txtUniqueIdForm121C.Enabled = False
            End If
        End If

    End Sub

End Class
