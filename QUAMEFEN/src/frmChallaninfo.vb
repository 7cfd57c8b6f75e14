' Lists the current organisation's revised challans for the chosen form code and financial year,
' and lets the user correct one. Double-click or Enter on a grid row runs ModifyChallan. It copies
' the row into the submitted boxes (txt1 to txt15, txtFee10, CmbSub_minorhead), and FillModifyData
' fills the editable correction boxes from those boxes or from the stored row. btnModify unlocks
' either every field or only the interest and others fields, and btnSave compares each correction
' with its submitted twin to choose the record flags it writes. The challan id and organisation id
' captured by ModifyChallan drive every later query, so a row must be opened before Modify or
' Save. Financial year 2013 switches between section and cheque fields and minor-head fields, and
' 2026 changes how booked challans are handled.
Option Compare Text
#Region "Added Namespace"
Imports System.Net.Mail
Imports System.IO
Imports System.Data.OleDb
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.RadControlExtensions
Imports DataAccessLayer
Imports GenricClass
#End Region

Public Class frmChallaninfo
    ''' <summary>
    ''' Used only in Shown, to fill the section combo through FillSectionRevised for the current
    ''' form code.
    ''' </summary>
    Dim sec As New Section
    ''' <summary>
    ''' fillDGChallanGrid appends this text straight after "order by", so Shown sets it before the
    ''' first grid load.
    ''' </summary>
    Dim SortBy As String = ""
    ''' <summary>
    ''' Query text shared by FillModifyData and fillDGChallanGrid. CheckChallnAmt and ShowChallnAmt
    ''' declare their own local sSql and leave this one untouched.
    ''' </summary>
    Dim sSql As String = ""
    ''' <summary>
    ''' RecordFlag of the opened challan. ModifyChallan takes it from the grid, and FillModifyData
    ''' may overwrite it from the stored row. btnSave keeps an "A" flag as it is and otherwise
    ''' chooses "O" or "U".
    ''' </summary>
    Dim sRecordFlag As String = ""
    Dim strNum As String = ""
    ''' <summary>
    ''' Holds the table most recently loaded into the grid by fillDGChallanGrid.
    ''' </summary>
    Dim dt As New DataTable
    Dim dt1 As New DataTable
    Dim mnth As String
    ''' <summary>
    ''' TDSFileBookEntry value of the opened challan. btnSave writes it back unchanged when the
    ''' restricted edit path was taken.
    ''' </summary>
    Dim sTDSFileBk As String = ""
    ''' <summary>
    ''' Set by btnModify: False after a full edit unlock, True after the restricted unlock. btnSave
    ''' uses it to decide where TDSFileBookEntry comes from, and a successful save resets it to
    ''' False.
    ''' </summary>
    Dim sTDSFileBookentry As Boolean = False
    '*********************************************************

    Private Sub frmChallaninfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Turns off the toggle button on frmRevisedM, so that button no longer shows this form as
        ' open.
        frmRevisedM.RadToggleButton2.ToggleState = Enumerations.ToggleState.Off
    End Sub

    Private Sub frmChallaninfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    End Sub

    ''' <summary>
    ''' Paints the panel backgrounds, then shows the file details as a small read-only property
    ''' grid.
    ''' </summary>
    Private Sub frmChallaninfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Panel1)
        ChangeBackGroundImage(GroupBox2)
        ChangeBackGroundImage(RadPanel2)

        Dim sFormCode = "Q" & RevisedQtr
        Dim sFormNo As String = ""
        Dim sQtr As String = ""
        Dim sFinYear As String = ""
        Dim sAckNo As String = ""
        ' The four values shown in the property grid are whatever these strings hold after this
        ' call.
        GetlabelvalueProp(sFormNo, sQtr, sFinYear, sAckNo)
        ' Zeroes the summary amount boxes, so no figures from an earlier challan show before one
        ' is opened.
        cleartxtlabel()
        ' Each item is a string property in the "File Details" category with "Test" as its
        ' description; the final True makes it read-only in the grid.
        Dim PSI1 As New PropertyStoreItem(GetType(String), "Form No.", sFormNo.ToString, "Test", "File Details", True)
        Dim PSI11 As New PropertyStoreItem(GetType(String), "Quarter", sQtr.ToString, "Test", "File Details", True)
        Dim PSI111 As New PropertyStoreItem(GetType(String), "Financial Year", sFinYear.ToString, "Test", "File Details", True)
        Dim PSI1111 As New PropertyStoreItem(GetType(String), "Ack. No.", sAckNo.ToString, "Test", "File Details", True)

        Dim grdPropStore As New RadPropertyStore
        grdPropStore.Add(PSI1)
        grdPropStore.Add(PSI11)
        grdPropStore.Add(PSI111)
        grdPropStore.Add(PSI1111)
        ' Assigning the store as the selected object makes the grid show the four items as rows.
        RadPropertyGrid1.SelectedObject = grdPropStore
    End Sub

    ''' <summary>
    ''' Runs once the form is visible. It loads the grid and section list, locks every edit field,
    ''' and leaves Modify disabled until a challan is opened.
    ''' </summary>
    Private Sub frmChallaninfo_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        SortBy = "ChallanSerialRevised.SerialNumber"
        fillDGChallanGrid()
        ' Fills txtSectionCode with the sections for StrCmbFormCode. Only years before 2013 let
        ' the user pick from this list.
        sec.FillSectionRevised(txtSectionCode, StrCmbFormCode)
        Select Case gCurrentFinyear
            ' Before 2013 the "92C" item is taken out of the list. From 2013 the list is left
            ' whole, because btnModify clears and disables the combo in those years anyway.
            Case Is < 2013
                txtSectionCode.Items.Remove(txtSectionCode.FindItemExact("92C", False))
            Case Else
        End Select
        ' No section is preselected; FillModifyData sets one when a pre-2013 challan is opened.
        txtSectionCode.SelectedIndex = -1

        ' Both groups start disabled and GroupBox1 is cleared; they are unlocked only by btnModify
        ' after ModifyChallan has run.
        DisableGroupChallan(GroupBox1)
        DisableGroupChallan(GroupBox2)
        Clearcontrol(GroupBox1)
        btnModify.Visible = True
        btnSave.Visible = False
        ' Modify stays visible but disabled until ModifyChallan enables it for a loaded row.
        btnModify.Enabled = False
        CancelFlagRevised = "N"
        ' Refreshes the four challan counters shown in the labels.
        showCountChallan()
        frmRevisedM.RadPageViewPage1.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the current grid row for correction. It fills the submitted boxes, then the correction
    ''' boxes through FillModifyData, then the amount summary through ShowChallnAmt. Finally it
    ''' enables Modify and warns when the challan is already booked or overbooked.
    ''' </summary>
    Private Sub ModifyChallan()
        Try
            ' These resets run before the row check, so with no row selected the form still drops
            ' the previous challan's buttons, summary and Panel3 state.
            btnSave.Visible = False
            btnModify.Visible = True
            cleartxtlabel()
            DisableGroupChallan(Panel3)
            ' Both checks stop here when no data row is current; header clicks are filtered
            ' earlier by the double-click handler.
            If DGChallan.CurrentRow Is Nothing Then Exit Sub
            If DGChallan.CurrentRow.Index = -1 Then Exit Sub
            DisableGroupChallan(GroupBox1)
            Clearcontrol(GroupBox1)
            ' The flag, challan id and organisation id captured here are used by FillModifyData,
            ' ShowChallnAmt, CheckChallnAmt and the WHERE clauses of btnSave. The organisation id
            ' is written into My.Settings, where the other queries read it.
            sRecordFlag = Convert.ToString(DGChallan.CurrentRow.Cells("Record Flag").Value)
            gCurrentChallan = Convert.ToString(DGChallan.CurrentRow.Cells("Challanid").Value)
            My.Settings.gCurrentOrgID = Convert.ToString(DGChallan.CurrentRow.Cells("Orgid").Value)
            gCurrentFinyear = gCurrentFinyear

            ' Years before 2013 carry a section code and cheque number. From 2013 those are
            ' blanked and the minor head is shown instead.
            Select Case gCurrentFinyear
                Case Is < 2013
                    ' For years before 2013, penalty is copied only from 2012 on; for 2011 or
                    ' earlier txtFee10 keeps its previous text.
                    If gCurrentFinyear >= 2012 Then txtFee10.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("Penalty").Value)
                    ChallanSection = Convert.ToString(DGChallan.CurrentRow.Cells("SectionCode").Value)
                    txt3.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("Cheque No").Value)
                Case Else
                    ChallanSection = ""
                    txt3.Text = ""
                    txtSectionCode.SelectedValue = ""
                    txtChequeDDNo.Text = ""
                    txtFee10.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("Penalty").Value)
                    ' MinorHead 200 selects index 0, 400 selects index 1, and any other value
                    ' clears the selection. btnSave maps the indexes back, so a stored 400 is
                    ' saved again as 400.
                    If Convert.ToString(DGChallan.SelectedRows(0).Cells("MinorHead").Value) = "200" Then
                        CmbSub_minorhead.SelectedIndex = 0
                    ElseIf Convert.ToString(DGChallan.SelectedRows(0).Cells("MinorHead").Value) = "400" Then
                        CmbSub_minorhead.SelectedIndex = 1
                    Else
                        CmbSub_minorhead.SelectedIndex = -1
                    End If
            End Select
            txt1.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("SerialNumber").Value)
            txt2.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("Challan No").Value)
            txt4.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("Income Tax").Value)
            txt5.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("Interest").Value)
            txt6.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("TotalAmount").Value)
            txt15.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("Surcharge").Value)
            txt7.Text = ChallanSection
            txt8.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("BSR Code").Value)
            ' A deposit date that CDate cannot convert raises an exception, which the Catch below
            ' logs. The form is then left partly filled and Modify stays disabled.
            txt9.Text = Convert.ToString(FormatDate_ddmmyyyy(CDate(DGChallan.SelectedRows(0).Cells("Date of Deposit").Value)))
            txt10.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("EducationCess + SHEC").Value)
            txt11.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("Others").Value)

            txt13.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("Interest1").Value)
            txt14.Text = Convert.ToString(DGChallan.SelectedRows(0).Cells("Others1").Value)
            ' Grid value of TDSFileBookEntry; FillModifyData replaces it when it finds a stored
            ' updated row.
            sTDSFileBk = Convert.ToString(DGChallan.SelectedRows(0).Cells("TDSFileBookentry").Value)

            ' The bound Boolean column arrives here as the text "True" or "False".
            If Convert.ToString(DGChallan.SelectedRows(0).Cells("Book Entry").Value) = "True" Then
                Chksubbook.Checked = True
            Else
                Chksubbook.Checked = False
            End If

            ' Only challans flagged "U" are reloaded from the stored row. Every other flag copies
            ' the submitted boxes into the correction boxes, so an unedited save compares as
            ' unchanged.
            If sRecordFlag = "U" Then
                FillModifyData(gCurrentChallan, True)  'fill data for modify
            Else
                FillModifyData(gCurrentChallan, False)  'fill data for modify
            End If
            ' Must follow the assignment of gCurrentChallan and the organisation id above, because
            ' its queries filter on them.
            ShowChallnAmt()
            btnSave.Visible = False
            btnModify.Visible = True
            btnModify.Enabled = True
            ' ChallanStatus is read fresh from the database. A non-empty value triggers the
            ' warning even when the grid's status indicator is 0.
            Dim sRecFlgStatus = ClsDLDataManager.GetScalarValue(String.Format("SELECT ChallanStatus FROM HeadEntryTaxDepositRevised WHERE ChallanId='{0}'", DGChallan.CurrentRow.Cells("ChallanId").Value))
            If CInt(DGChallan.CurrentRow.Cells("challan_status_indic").Value) = 1 Or CInt(DGChallan.CurrentRow.Cells("challan_status_indic").Value) = 2 Or sRecFlgStatus <> "" Then

                ' From 2026 the message depends only on ChallanStatus: "M" means booked, "O" means
                ' overbooked, and any other status shows nothing. Earlier years use indicator 4
                ' for overbooked. For example, indicator 4 with an empty ChallanStatus fails the
                ' outer test, so no message appears at all.
                Select Case gCurrentFinyear
                    Case Is >= 2026
                        If sRecFlgStatus = "M" Then
                            ShowMessage("This challan is already booked." + vbNewLine + "You can change Interest, Others.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        ElseIf sRecFlgStatus = "O" Then
                            ShowMessage("This challan is Overbooked challan." + vbNewLine + "You can change Interest, Others.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                        Exit Select
                    Case Is >= 2013
                        If CInt(DGChallan.CurrentRow.Cells("challan_status_indic").Value) = 4 Then
                            ShowMessage("This challan is Overbooked challan." + vbNewLine + "You can change Interest, Others.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Else
                            ShowMessage("This challan is already booked." + vbNewLine + "You can change Interest, Others.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                    ' Before 2013 the overbooked message also allows changing the section, because
                    ' btnModify enables the section combo only in those years.
                    Case Else
                        If CInt(DGChallan.CurrentRow.Cells("challan_status_indic").Value) = 4 Then
                            ShowMessage("This challan is Overbooked challan." + vbNewLine + "You can change Section, Interest, Others.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Else
                            ShowMessage("This challan is already booked." + vbNewLine + "You can change Interest, Others.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                End Select
            End If
        Catch ex As Exception
            ' Any failure while filling the form is reported through getErrorMsg and logged, and
            ' is not rethrown.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Reruns the grid query using the current search type and text.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        fillDGChallanGrid()
    End Sub

    ''' <summary>
    ''' Index 0 lists every challan, so the search box is hidden, Panel1 moves into its place and
    ''' the grid reloads at once. Index 1 searches by challan number and index 2 by cheque number,
    ''' matching the cases in fillDGChallanGrid. Those only show the search box and wait for Go.
    ''' </summary>
    Private Sub cmbSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearch.SelectedIndexChanged
        Select Case cmbSearch.SelectedIndex
            Case 0
                Panel1.Left = txtSearch.Left
                txtSearch.Text = ""
                txtSearch.Visible = False
                btnClear.Visible = False
                btnGo.Visible = False
                fillDGChallanGrid()
            Case 1, 2
                Panel1.Left = txtSearch.Left + txtSearch.Width
                txtSearch.Visible = True
                btnClear.Visible = True
                btnGo.Visible = True
        End Select
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Go is hidden while the search box is empty. With empty text, fillDGChallanGrid would run
        ' its unfiltered query anyway.
        If Len(txtSearch.Text) > 0 Then btnGo.Visible = True Else btnGo.Visible = False
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' The search text is cleared before the reload, so fillDGChallanGrid takes its unfiltered
        ' branch.
        cmbSearch.SelectedIndex = 0
        txtSearch.Text = ""
        txtSearch.Visible = False
        fillDGChallanGrid()
    End Sub

    ''' <summary>
    ''' Chooses between two unlocks. An unbooked challan (indicator 0) before 2026 opens both groups
    ''' for full editing. Every other challan, including all challans from 2026, gets only GroupBox2
    ''' plus the Interest1 and Others1 boxes. In that case Panel3 is opened only when the stored
    ''' ChallanStatus is "U".
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' The row and indicator come from the grid's current row, which is expected to be the row
        ' ModifyChallan loaded, since that method is what enables this button.
        If CInt(DGChallan.CurrentRow.Cells("challan_status_indic").Value) = 0 And gCurrentFinyear < 2026 Then
            EnablePageControl(GroupBox1)
            EnablePageControl(GroupBox2)
            ' The section can change only for years before 2013; from 2013 it is blanked and
            ' locked.
            Select Case gCurrentFinyear
                Case Is < 2013
                    txtSectionCode.Enabled = True
                Case Else
                    txtSectionCode.SelectedValue = ""
                    txtSectionCode.Enabled = False
            End Select

            btnModify.Visible = False
            btnSave.Visible = True
            ' False makes btnSave take TDSFileBookEntry from the book-entry checkbox.
            sTDSFileBookentry = False
        Else
            EnablePageControl(GroupBox2)
            Dim StatusRecordFlag = ClsDLDataManager.GetScalarValue(String.Format("SELECT ChallanStatus FROM HeadEntryTaxDepositRevised WHERE ChallanId='{0}'", DGChallan.CurrentRow.Cells("ChallanId").Value))
            If StatusRecordFlag = "U" Then EnablePageControl(Panel3)

            Select Case gCurrentFinyear
                Case Is < 2013
                    txtSectionCode.Enabled = True
                Case Else
                    txtSectionCode.SelectedValue = ""
                    txtSectionCode.Enabled = False
            End Select

            txtIntrest1.Enabled = True
            txtOthers1.Enabled = True

            btnModify.Visible = False
            btnSave.Visible = True
            ' True makes btnSave write back the stored TDSFileBookEntry, so the restricted path
            ' cannot change it.
            sTDSFileBookentry = True
        End If

        txtSectionCode.Focus()
    End Sub

    ''' <summary>
    ''' Validates the correction, decides the RecordFlag and CHAmtFlag, and builds up to four UPDATE
    ''' statements. They run as one transaction, then the form is reset and reloaded. ModifyChallan
    ''' and btnModify must have run first, since the WHERE clauses use the challan and organisation
    ''' ids they captured.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim sRecordFlagbfrModi As String = ""
        Dim sCHAmtFlag As String = ""
        ' Stops the save when the corrected tax components add up to less than the tax already
        ' assigned to this challan's deductee rows.
        If CheckChallnAmt() Then
            ShowMessage("Challan amount is less than total transaction amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim dDateDeposit As Date
        ' Spaces are removed and the text is parsed as day/month/year in the invariant culture,
        ' whatever the current culture. For example, "05/ 11/2014" becomes "05/11/2014" and parses
        ' as 5 November 2014. Text that does not fit the pattern stops the save.
        If Not Date.TryParseExact(Replace(txtDateofDeposit.Text, " ", ""), "d/M/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dDateDeposit) Then
            ShowMessage("Invalid Date Format ,enter Date in correct format[dd/mm/yyyy] eg:-11/12/1900", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            txtDateofDeposit.Focus()
            Exit Sub
        End If
        ' Every correction box is compared with its submitted twin. Val compares numbers, so "100"
        ' equals "100.00", and Option Compare Text makes text matches ignore case. A challan
        ' flagged "A" keeps "A" with an empty CHAmtFlag. Otherwise no change gives "O", and any
        ' change gives "U" with "CU". From 2013 the minor head and fees are compared instead of
        ' cheque and section.
        Select Case gCurrentFinyear
            Case Is >= 2013
                ' The deposit dates are compared as text, so "5/11/2014" against "05/11/2014"
                ' counts as a change and leads to flag "U".
                If Trim(txtChallanno.Text) = Trim(txt2.Text) And Val(txtTdsAmount.Text) = Val(txt4.Text) And Val(txtInstrest.Text) = Val(txt5.Text) And Val(txtTotalAmount.Text) = Val(txt6.Text) And Trim(txtBSRCode.Text) = Trim(txt8.Text) And Trim(txtDateofDeposit.Text) = Trim(txt9.Text) And Val(txtEcessShac.Text) = Val(txt10.Text) And Val(txtOthers.Text) = Val(txt11.Text) And Chksubbook.Checked = Chkcorrectbook.Checked And Val(txtIntrest1.Text) = Val(txt13.Text) And Val(txtOthers1.Text) = Val(txt14.Text) And Val(txtSurchargeAmt.Text) = Val(txt15.Text) And CmbCorr_MinorHead.SelectedIndex = CmbSub_minorhead.SelectedIndex And Val(txtFees.Text) = Val(txtFee10.Text) Then
                    If sRecordFlag = "A" Then
                        sRecordFlagbfrModi = sRecordFlag
                        sCHAmtFlag = ""
                    Else
                        sRecordFlagbfrModi = "O"          ' Overbooked Challan
                        sCHAmtFlag = ""
                    End If
                Else
                    If sRecordFlag = "A" Then
                        sRecordFlagbfrModi = sRecordFlag
                        sCHAmtFlag = ""
                    Else
                        sRecordFlagbfrModi = "U"          ' u means modified reocrd Yes, Yes, No, Yes
                        sCHAmtFlag = "CU"
                    End If
                End If
                Exit Select
            Case Else
                ' Before 2013 the cheque number and selected section are compared, while minor
                ' head and fees are not. For example, changing only Interest1 from 0 to 50 on an
                ' "O" challan saves "U" and "CU".
                If Trim(txtChallanno.Text) = Trim(txt2.Text) And Trim(txtChequeDDNo.Text) = Trim(txt3.Text) And Val(txtTdsAmount.Text) = Val(txt4.Text) And Val(txtInstrest.Text) = Val(txt5.Text) And Val(txtTotalAmount.Text) = Val(txt6.Text) And Trim(CStr(txtSectionCode.SelectedValue)) = Trim(txt7.Text) And Trim(txtBSRCode.Text) = Trim(txt8.Text) And Trim(txtDateofDeposit.Text) = Trim(txt9.Text) And Val(txtEcessShac.Text) = Val(txt10.Text) And Val(txtOthers.Text) = Val(txt11.Text) And Chksubbook.Checked = Chkcorrectbook.Checked And Val(txtIntrest1.Text) = Val(txt13.Text) And Val(txtOthers1.Text) = Val(txt14.Text) And Val(txtSurchargeAmt.Text) = Val(txt15.Text) Then
                    If sRecordFlag = "A" Then
                        sRecordFlagbfrModi = sRecordFlag
                        sCHAmtFlag = ""
                    Else
                        sRecordFlagbfrModi = "O"          ' "O" -- o means ovrbooked Challan Yes Yes Yes  Yes
                        sCHAmtFlag = ""
                    End If
                Else
                    If sRecordFlag = "A" Then
                        sRecordFlagbfrModi = sRecordFlag
                        sCHAmtFlag = ""
                    Else
                        sRecordFlagbfrModi = "U"          ' u means modified reocrd Yes, Yes, No, Yes
                        sCHAmtFlag = "CU"
                    End If
                End If

        End Select
        ' Index 0 saves 200 and index 1 saves 400. With no selection, as in years before 2013, the
        ' integer keeps its default and 0 is saved.
        Dim iMinorhead As Integer
        If CmbCorr_MinorHead.SelectedIndex = 0 Then
            iMinorhead = 200
        ElseIf CmbCorr_MinorHead.SelectedIndex = 1 Then
            iMinorhead = 400
        End If

        ' A full edit stores "Y" or "N" from the book-entry checkbox. The restricted edit stores
        ' the value read when the challan was opened.
        Dim TDSFileBookENtry As String = ""
        If Not sTDSFileBookentry Then
            TDSFileBookENtry = IIf(Chkcorrectbook.Checked = True, "Y", "N")  'For Duplicate Challan
        Else
            TDSFileBookENtry = sTDSFileBk           'For Original  Challan  (Deduction Register)
        End If

        Dim iEduCess As Double = 0
        Dim iShec As Double = 0
        ' An empty cess box becomes "0". Whenever this assignment changes the box text, its
        ' TextChanged handler recomputes txtTotalAmount before that box is saved as
        ' TaxActuallyDeposited.
        txtEcessShac.Text = Val(IIf(txtEcessShac.Text = "", "0", Val(txtEcessShac.Text)))
        ' The combined cess is split two thirds to EducationCess and one third to SHEC. For
        ' example, 30.6 becomes 20.4 and 10.2, which the grid shows again as their sum.
        iEduCess = Val(txtEcessShac.Text) * 2 / 3
        iShec = Val(txtEcessShac.Text) * 1 / 3

        ' Slot 0 updates the revised head row and slot 1 mirrors the flags into the year's head
        ' table. Slots 2 and 3 carry section updates and are filled only for years before 2013.
        Dim arrsql(4) As String

        ' An empty cheque number is stored as "0". For book-entry rows, FillModifyData shows that
        ' "0" as empty again.
        If Trim(txtChequeDDNo.Text) = "" Then txtChequeDDNo.Text = "0"
        Dim dTotalAmt As Double = 0
        ' Adds tax, both cess parts, surcharge, interest, others and fees. Interest1 and Others1
        ' are not included. For example, 1000 + 20.4 + 10.2 + 0 + 50 + 0 + 0 gives 1080.6, which
        ' is written to both TaxDeductedAmount and TotalAmount.
        dTotalAmt = Val(txtTdsAmount.Text) + Val(iEduCess) + Val(iShec) + Val(txtSurchargeAmt.Text) + Val(txtInstrest.Text) + Val(txtOthers.Text) + Val(txtFees.Text)

        arrsql(0) = " Update HeadEntryTaxDepositRevised Set "
        ' Single quotes in typed text are doubled, so the text stays inside its SQL string
        ' literal.
        arrsql(0) = arrsql(0) & " ChallanNo = '" & Replace(Trim(txtChallanno.Text), "'", "''") & "' , "
        arrsql(0) = arrsql(0) & " ChequeNo = '" & Replace(Trim(txtChequeDDNo.Text), "'", "''") & "' , "
        arrsql(0) = arrsql(0) & " SectionCode = '" & Replace(Trim(txtSectionCode.Text), "'", "''") & "', "
        arrsql(0) = arrsql(0) & " BSRCode = '" & Replace(Trim(txtBSRCode.Text), "'", "''") & "' , "
        arrsql(0) = arrsql(0) & " TaxDeductedAmount = " & Val(dTotalAmt) & " , "
        arrsql(0) = arrsql(0) & " IncomeTax = " & Val(txtTdsAmount.Text) & " , "
        arrsql(0) = arrsql(0) & " Surcharge = " & Val(txtSurchargeAmt.Text) & " , "
        arrsql(0) = arrsql(0) & " EducationCess = " & Val(iEduCess) & " , "
        arrsql(0) = arrsql(0) & " SHEC = " & Val(iShec) & " , "
        arrsql(0) = arrsql(0) & " Interest = " & Val(txtInstrest.Text) & " , "
        arrsql(0) = arrsql(0) & " TotalAmount = " & Val(dTotalAmt) & " , "
        ' TaxActuallyDeposited comes from the total box, not from dTotalAmt. The two normally
        ' agree because totalAmount sums the same fields.
        arrsql(0) = arrsql(0) & " TaxActuallyDeposited = " & Val(txtTotalAmount.Text) & " , "
        arrsql(0) = arrsql(0) & " Others = " & Val(txtOthers.Text) & " , "
        ' The month is spelled out so the database cannot read the day and the month the other way
        ' round. The box is read as day/month/year whatever the current culture, after the
        ' Validated check has looked at the format.
        arrsql(0) = arrsql(0) & " DateDeposit = '" & Format(dDateDeposit, "dd/MMM/yyyy") & "' , "
        arrsql(0) = arrsql(0) & " BookEntry = " & IIf(Chkcorrectbook.Checked = True, 1, 0) & " , "
        ' The fee box is written to both FeeDep and Penalty, and the form reads it back from
        ' Penalty.
        arrsql(0) = arrsql(0) & " FeeDep = " & Val(txtFees.Text) & " , "
        arrsql(0) = arrsql(0) & " Penalty = " & Val(txtFees.Text) & " , "
        arrsql(0) = arrsql(0) & " MinorHead = " & Val(iMinorhead) & " , "
        arrsql(0) = arrsql(0) & " Interest1 = " & Val(txtIntrest1.Text) & " , "
        arrsql(0) = arrsql(0) & " Others1 = " & Val(txtOthers1.Text) & " , "
        arrsql(0) = arrsql(0) & " RecordFlag = '" & sRecordFlagbfrModi & "' , "
        arrsql(0) = arrsql(0) & " CHAmtFlag = '" & sCHAmtFlag & "' , "
        arrsql(0) = arrsql(0) & " TDSFileBookEntry = '" & TDSFileBookENtry & "' "
        ' Restricts the update to the organisation, challan and year captured when the challan was
        ' opened.
        arrsql(0) = arrsql(0) & " where Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' and FinYear = " & gCurrentFinyear & " "

        'FOR HEAD ENTRY TABLE RECORD FLAG UPDATION     'PREVIOUS RECORDFLAG = A ,ENTRY TABLE WHR THERE IS NO CHANGE IN CHALLAN CHANGE THE REORD FLAG AS O
        'O-correct duplicate challan Y Y N Yes 
        'U- wrongly generaed challan by user Y Y N N
        Select Case gCurrentFinyear
            ' From 2013 the flags are mirrored into HeadEntryTaxDeposit2013; earlier years use
            ' HeadEntryTaxDeposit. Both use the same key.
            Case Is >= 2013
                arrsql(1) = " Update HeadEntryTaxDeposit2013 Set "
                arrsql(1) = arrsql(1) & " RecordFlag = '" & sRecordFlagbfrModi & "' , "
                arrsql(1) = arrsql(1) & " CHAmtFlag = '" & sCHAmtFlag & "' "
                arrsql(1) = arrsql(1) & " where Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' and FinYear = " & gCurrentFinyear & " "
            Case Else
                arrsql(1) = " Update HeadEntryTaxDeposit Set "
                arrsql(1) = arrsql(1) & " RecordFlag = '" & sRecordFlagbfrModi & "' , "
                arrsql(1) = arrsql(1) & " CHAmtFlag = '" & sCHAmtFlag & "' "
                arrsql(1) = arrsql(1) & " where Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' and FinYear = " & gCurrentFinyear & " "
        End Select

        'FOR DEDUCTEE TRANSACTION RECORD FLAG UPDATION     'PREVIOUS RECORDFLAG = A ,  
        'O-correct duplicate challan Y Y N Yes 
        'U- wrongly generaed challan by user Y Y N N
        Select Case gCurrentFinyear
            ' From 2013 no deductee rows are touched, because the section is not edited in those
            ' years.
            Case Is >= 2013
            Case Else
                'When Revised section code also updated that time section code update DeducteeTransactionsRevised and DeducteeTransactions table
                arrsql(2) = " Update DeducteeTransactionsRevised Set "
                ' A changed pre-2013 section is copied to every deductee row of this challan in
                ' both deductee tables, so they stay consistent with the head row.
                arrsql(2) = arrsql(2) & " SectionCode = '" & Replace(Trim(txtSectionCode.Text), "'", "''") & "' "
                arrsql(2) = arrsql(2) & " where Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' and FinYear = " & gCurrentFinyear & " "

                arrsql(3) = " Update DeducteeTransactions Set "
                arrsql(3) = arrsql(3) & " SectionCode = '" & Replace(Trim(txtSectionCode.Text), "'", "''") & "' "
                arrsql(3) = arrsql(3) & " where Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' and FinYear = " & gCurrentFinyear & " "
        End Select

        Try
            ' The on-screen reset and the reload happen only when the transaction reports success.
            ' An exception from it is shown as a message and leaves the form as it was.
            If ClsDLDataManager.executeTransaction(arrsql) = True Then
                ShowMessage("Record Update Successfully...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                DisableGroupChallan(GroupBox1)
                DisableGroupChallan(GroupBox2)
                Clearcontrol(GroupBox1)
                ' The reload shows the new flags, and showCountChallan below refreshes the
                ' counters to match.
                fillDGChallanGrid()
                Chkcorrectbook.Checked = False
                Chksubbook.Checked = False
                btnModify.Enabled = False
                btnSave.Visible = False
                btnModify.Visible = True
                txtTotalAmount.Text = ""
                sTDSFileBookentry = False
                showCountChallan()
                cleartxtlabel()
            End If
        Catch ex As Exception
            ShowMessage(ex.Message.ToString, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Clears and locks the edit groups before closing; FormClosing then resets the parent
        ' toggle.
        Clearcontrol(GroupBox1)
        DisableGroupChallan(GroupBox1)
        DisableGroupChallan(GroupBox2)
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler covers all nine amount boxes, so each accepts only the keys DecimalValid lets
    ''' through.
    ''' </summary>
    Private Sub txtTdsAmount_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOthers.KeyPress, txtIntrest1.KeyPress, txtOthers1.KeyPress, txtInstrest.KeyPress, txtEcessShac.KeyPress, txtSurchargeAmt.KeyPress, txtFees.KeyPress, txtTotalAmount.KeyPress, txtTdsAmount.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub txtTdsAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFees.LostFocus, txtEcessShac.LostFocus, txtTdsAmount.LostFocus, txtInstrest.LostFocus, txtOthers.LostFocus
        ' Recomputes the total when focus leaves any of these five amount boxes.
        totalAmount()
    End Sub

    Private Sub txtInstrest_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEcessShac.TextChanged, txtOthers.TextChanged, txtTdsAmount.TextChanged, txtInstrest.TextChanged, txtFees.TextChanged, txtSurchargeAmt.TextChanged
        ' Recomputes the total on every edit of the six summed boxes. txtTotalAmount is not in
        ' this list, so writing the total does not trigger this handler again.
        totalAmount()
    End Sub

    ''' <summary>
    ''' Checks the typed date format when the box is validated, warns and returns focus on failure.
    ''' btnSave parses the date again on its own before saving.
    ''' </summary>
    Private Sub txtDateofDeposit_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateofDeposit.Validated
        Dim dateChecker As New DateFormat

        If dateChecker.Dateformatcheck(txtDateofDeposit.Text) = False Then
            ShowMessage("Invalid Date Format ,enter Date in correct format[dd/mm/yyyy] eg:-11/12/1900", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            txtDateofDeposit.Focus()

        End If
    End Sub

    Private Sub txtBSRCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBSRCode.KeyPress
    End Sub

    ''' <summary>
    ''' The 7-digit format check is skipped while the book-entry box is ticked.
    ''' </summary>
    Private Sub txtBSRCode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBSRCode.Leave
        If Chkcorrectbook.Checked = True Then
            Exit Sub
        End If
        Dim bsrChecker As New BSRCode
        If bsrChecker.BSRCodeformatcheck(txtBSRCode.Text) = False Then
            ShowMessage("Invalid BSR code format,enter 7 digit Bsrcode eg:-0001077", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            txtBSRCode.Focus()
        End If
    End Sub

    Private Sub BtnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHelp.Click
        Try
            ' Opens the help page with whatever program the system associates with it; a failure
            ' is reported through getErrorMsg.
            System.Diagnostics.Process.Start(Application.StartupPath & "\TDSManual\C2.htm")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

#Region "Functions"
    ''' <summary>
    ''' Zeroes the summary boxes that ShowChallnAmt fills. Assigning the integer 0 shows the text
    ''' "0".
    ''' </summary>
    Private Sub cleartxtlabel()
        TextBox6.Text = 0
        TextBox7.Text = 0
        TextBox8.Text = 0
        TextBox9.Text = 0
    End Sub

    ''' <summary>
    ''' Fills the correction boxes. With sUpRecord True it reads the stored revised row for this
    ''' organisation, form code, quarter, year and challan, and also refreshes sRecordFlag, the
    ''' organisation id and sTDSFileBk. When no such row exists, or sUpRecord is False, the
    ''' correction boxes copy the submitted boxes.
    ''' </summary>
    Private Sub FillModifyData(ByVal Challanid As String, Optional ByVal sUpRecord As Boolean = False)
        If sUpRecord Then
            sSql = "SELECT org.OrgId, org.OrgName ,het.RecordFlag as [Record Flag], ChallanSerial.SerialNumber, "
            sSql += " het.SectionCode, "
            sSql += " het.ChequeNo AS [Cheque No], "
            sSql += " het.ChallanNo AS [Challan No], "
            ' A cheque date stored as 01/01/1900 is shown as empty.
            sSql += " iif(CONVERT(varchar, het.ChequeDate, 101)='01/01/1900', '', het.ChequeDate) AS [Cheque Date], het.BSRCode AS [BSR Code], "
            sSql += " het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], het.TaxActuallyDeposited AS [Tax Actual Deposited], "
            sSql += " het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, "
            sSql += " het.Penalty, het.TotalAmount, het.Challanid ,het.challan_status_indic ,"
            sSql += " isnull(het.Interest1,0) as Interest1, isnull(het.Others1,0) as Others1, "
            sSql += " isnull(het.TDSFileBookEntry,'') as TDSFileBookEntry, Het.feedep,Het.MinorHead "
            sSql += " FROM (OrganizationMaster AS org INNER JOIN headentrytaxdepositRevised AS het ON org.OrgId = het.Orgid) "
            ' This join uses ChallanSerial, not ChallanSerialRevised, for the serial number.
            sSql += " INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID "
            sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and het.FormCode = '" & StrCmbFormCode & "' "
            sSql = sSql & " and het.CH_Qtr = " & RevisedQtr & " and het.FinYear = " & gCurrentFinyear & " "
            sSql = sSql & " and het.Challanid='" & Challanid.ToString & "' "

            ' The reader is closed in the Finally block even when reading a field throws.
            Dim dr As OleDbDataReader = ClsDLDataManager.getDataReader(sSql)
            Try
            dr.Read()

            ' HasRows is checked after Read, so a challan with no stored row falls through to the
            ' copy branch below.
            If dr.HasRows = True Then
                My.Settings.gCurrentOrgID = dr("Orgid").ToString
                sRecordFlag = dr("Record Flag").ToString
                Select Case gCurrentFinyear
                    Case Is < 2013
                        ChallanSection = dr("SectionCode").ToString
                        ' Under Option Strict Off the Boolean result is compared with "True", so
                        ' the test holds when Book Entry is True. A stored cheque number "0" then
                        ' shows as empty.
                        If (Convert.ToString(dr("Book Entry")) = "True") = "True" Then
                            txtChequeDDNo.Text = IIf(Convert.ToString(dr("Cheque No")) = "0", "", Convert.ToString(dr("Cheque No")))
                        Else
                            txtChequeDDNo.Text = Convert.ToString(dr("Cheque No"))
                        End If
                        txtFees.Text = Val(dr("Penalty"))
                    Case Else
                        ChallanSection = ""
                        txtChequeDDNo.Text = ""
                        txtFees.Text = Val(dr("Penalty"))
                        If Convert.ToString(dr("MinorHead").ToString) = "200" Then
                            CmbCorr_MinorHead.SelectedIndex = 0
                        ElseIf Convert.ToString(dr("MinorHead").ToString) = "400" Then
                            CmbCorr_MinorHead.SelectedIndex = 1
                        Else
                            CmbCorr_MinorHead.SelectedIndex = -1
                        End If

                End Select
                txt12.Text = dr("SerialNumber").ToString
                txtChallanno.Text = dr("Challan No").ToString
                txtTdsAmount.Text = Val(dr("Income Tax"))
                txtInstrest.Text = Val(dr("Interest"))
                txtTotalAmount.Text = Val(dr("TotalAmount"))
                ' From 2013 ChallanSection is empty, so no section ends up selected.
                txtSectionCode.SelectedValue = ChallanSection
                txtBSRCode.Text = Convert.ToString(dr("BSR Code"))
                ' The stored date is turned into text and parsed again with CDate in the current
                ' culture before being shown as day/month/year.
                txtDateofDeposit.Text = FormatDate_ddmmyyyy(CDate(dr("Date of Deposit").ToString))
                txtEcessShac.Text = Val(dr("EducationCess + SHEC"))
                txtOthers.Text = Val(dr("Others"))

                If Convert.ToString(dr("Book Entry")) = "True" Then
                    Chkcorrectbook.Checked = True
                Else
                    Chkcorrectbook.Checked = False
                End If

                txtIntrest1.Text = Val(dr("Interest1"))
                txtOthers1.Text = Val(dr("Others1"))
                ' A null Surcharge is shown as 0.
                txtSurchargeAmt.Text = Val(IIf(IsDBNull(dr("Surcharge")), 0, dr("Surcharge")))
                sTDSFileBk = Convert.ToString(dr("TDSFileBookEntry"))
            Else
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        ' Copying the submitted values makes btnSave see an unchanged challan
                        ' until the user edits something.
                        txt12.Text = txt1.Text
                        txtChallanno.Text = txt2.Text
                        txtTdsAmount.Text = Val(txt4.Text)
                        txtInstrest.Text = Val(txt5.Text)
                        txtTotalAmount.Text = Val(txt6.Text)
                        txtBSRCode.Text = txt8.Text
                        txtDateofDeposit.Text = txt9.Text
                        txtEcessShac.Text = Val(txt10.Text)
                        txtOthers.Text = Val(txt11.Text)

                        If Chksubbook.Checked = True Then
                            Chkcorrectbook.Checked = True
                        Else
                            Chkcorrectbook.Checked = False
                        End If
                        txtIntrest1.Text = Val(txt13.Text)
                        txtOthers1.Text = Val(txt14.Text)
                        txtSurchargeAmt.Text = Val(txt15.Text)
                        txtFees.Text = Val(txtFee10.Text)
                        CmbCorr_MinorHead.SelectedIndex = CmbSub_minorhead.SelectedIndex
                    Case Else
                        txt12.Text = txt1.Text
                        txtChallanno.Text = txt2.Text
                        txtChequeDDNo.Text = txt3.Text
                        txtTdsAmount.Text = Val(txt4.Text)
                        txtInstrest.Text = Val(txt5.Text)
                        txtTotalAmount.Text = Val(txt6.Text)
                        txtSectionCode.SelectedValue = txt7.Text
                        txtBSRCode.Text = txt8.Text
                        txtDateofDeposit.Text = txt9.Text
                        txtEcessShac.Text = Val(txt10.Text)
                        txtOthers.Text = Val(txt11.Text)

                        If Chksubbook.Checked = True Then
                            Chkcorrectbook.Checked = True
                        Else
                            Chkcorrectbook.Checked = False
                        End If
                        txtIntrest1.Text = Val(txt13.Text)
                        txtOthers1.Text = Val(txt14.Text)
                        txtSurchargeAmt.Text = Val(txt15.Text)
                        ' For 2011 and earlier the fee box is not copied and keeps its current
                        ' text.
                        If gCurrentFinyear >= 2012 Then txtFees.Text = Val(txtFee10.Text)
                End Select
            End If
            Finally
                dr.Close()
            End Try
        Else
            ' Every challan not flagged "U" takes this path, which copies the same values as the
            ' fallback above.
            Select Case gCurrentFinyear
                Case Is >= 2013
                    txt12.Text = txt1.Text
                    txtChallanno.Text = txt2.Text
                    txtTdsAmount.Text = Val(txt4.Text)
                    txtInstrest.Text = Val(txt5.Text)
                    txtTotalAmount.Text = Val(txt6.Text)
                    txtBSRCode.Text = txt8.Text
                    txtDateofDeposit.Text = txt9.Text
                    txtEcessShac.Text = Val(txt10.Text)
                    txtOthers.Text = Val(txt11.Text)

                    If Chksubbook.Checked = True Then
                        Chkcorrectbook.Checked = True
                    Else
                        Chkcorrectbook.Checked = False
                    End If
                    txtIntrest1.Text = Val(txt13.Text)
                    txtOthers1.Text = Val(txt14.Text)
                    txtSurchargeAmt.Text = Val(txt15.Text)
                    txtFees.Text = Val(txtFee10.Text)
                    CmbCorr_MinorHead.SelectedIndex = CmbSub_minorhead.SelectedIndex
                Case Else
                    txt12.Text = txt1.Text
                    txtChallanno.Text = txt2.Text
                    txtChequeDDNo.Text = txt3.Text
                    txtTdsAmount.Text = Val(txt4.Text)
                    txtInstrest.Text = Val(txt5.Text)
                    txtTotalAmount.Text = Val(txt6.Text)
                    txtSectionCode.SelectedValue = txt7.Text
                    txtBSRCode.Text = txt8.Text
                    txtDateofDeposit.Text = txt9.Text
                    txtEcessShac.Text = Val(txt10.Text)
                    txtOthers.Text = Val(txt11.Text)

                    If Chksubbook.Checked = True Then
                        Chkcorrectbook.Checked = True
                    Else
                        Chkcorrectbook.Checked = False
                    End If
                    txtIntrest1.Text = Val(txt13.Text)
                    txtOthers1.Text = Val(txt14.Text)
                    txtSurchargeAmt.Text = Val(txt15.Text)
                    If gCurrentFinyear >= 2012 Then txtFees.Text = Val(txtFee10.Text)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Friend, so it can be called from outside this form. It picks one of six queries: by challan
    ''' number, by cheque number or unfiltered, each split at 2013. The column aliases become the
    ''' grid column names that ModifyChallan reads, so renaming an alias changes what ModifyChallan
    ''' finds.
    ''' </summary>
    Friend Sub fillDGChallanGrid()
        Try
            If Len(txtSearch.Text) > 0 Then
                Select Case cmbSearch.SelectedIndex
                    Case 1 '        " Select header entry Challanno in string format
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                ' From 2013 the section, cheque number and cheque date columns are
                                ' empty constants, so the grid keeps the same columns, and
                                ' MinorHead is added.
                                sSql = "SELECT org.OrgId, org.OrgName ,het.RecordFlag as [Record Flag], ChallanSerialRevised.SerialNumber, '' as SectionCode, "
                                sSql += " '' AS [Cheque No], het.ChallanNo AS [Challan No], "
                                sSql += " '' AS [Cheque Date], "
                                sSql += " het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry],"
                                sSql += " het.TaxActuallyDeposited AS [Tax Actual Deposited], "
                                ' The cess total is shown unrounded, as in FillModifyData. For
                                ' example, 20.4 + 10.2 shows here and loads there as 30.6.
                                sSql += " het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC],"
                                sSql += " het.Interest, het.Others, het.Penalty, het.TotalAmount, het.Challanid , het.challan_status_indic , "
                                sSql += " isnull(het.Interest1,0) as Interest1, isnull(het.Others1,0) as Others1 , "
                                sSql += " isnull(het.TDSFileBookEntry,'') as TDSFileBookEntry ,Het.MinorHead "
                                sSql += " FROM  (OrganizationMaster AS org INNER JOIN HeadEntryTaxDepositRevised AS het ON org.OrgId = het.Orgid) "
                                sSql += " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
                                sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and het.FormCode = '" & StrCmbFormCode & "' "
                                sSql = sSql & " and het.FinYear = " & gCurrentFinyear & "  "
                                ' The subquery keeps only challans that have a revised row for
                                ' this organisation and form code with RecordFlag other than 'A'
                                ' in this or a later year. The outer filter also requires the
                                ' current year.
                                sSql = sSql & " and het.challanid in (select Challanid from headentrytaxdepositRevised where orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
                                sSql = sSql & " and FormCode = '" & StrCmbFormCode & "' "
                                sSql = sSql & " And RecordFlag <> 'A' and FinYear >= " & gCurrentFinyear & " )"
                                ' Search text is matched exactly against the challan number, with
                                ' single quotes doubled.
                                sSql = sSql & " and het.ChallanNo = '" & Replace(txtSearch.Text, "'", "''") & "' "
                                sSql = sSql & " order by " & SortBy
                            Case Else
                                sSql = "SELECT org.OrgId, org.OrgName ,het.RecordFlag as [Record Flag], ChallanSerialRevised.SerialNumber, "
                                sSql += " het.SectionCode, het.ChequeNo AS [Cheque No], het.ChallanNo AS [Challan No], "
                                sSql += " iif(het.ChequeDate='01/01/1900','',het.ChequeDate) AS [Cheque Date], "
                                sSql += " het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], "
                                sSql += " het.BookEntry AS [Book Entry], het.TaxActuallyDeposited AS [Tax Actual Deposited], "
                                sSql += " het.IncomeTax AS [Income Tax], het.Surcharge, "
                                sSql += " (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, "
                                sSql += " het.Penalty, het.TotalAmount, het.Challanid , het.challan_status_indic , "
                                sSql += " isnull(het.Interest1,0) as Interest1, isnull(het.Others1,0) as Others1 , "
                                sSql += " isnull(het.TDSFileBookEntry,'') as TDSFileBookEntry FROM "
                                sSql += " (OrganizationMaster AS org INNER JOIN HeadEntryTaxDepositRevised AS het ON org.OrgId = het.Orgid) "
                                sSql += " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
                                sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and het.FormCode = '" & StrCmbFormCode & "' "
                                sSql = sSql & " and het.FinYear = " & gCurrentFinyear & "  "
                                sSql = sSql & " and het.challanid in (select Challanid from headentrytaxdepositRevised where orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
                                sSql = sSql & " and FormCode = '" & StrCmbFormCode & "' "
                                sSql = sSql & " And RecordFlag <> 'A' and FinYear >= " & gCurrentFinyear & " )"
                                sSql = sSql & " and het.ChallanNo = '" & Replace(txtSearch.Text, "'", "''") & "' order by " & SortBy
                        End Select
                    Case 2
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                sSql = "SELECT org.OrgId, org.OrgName ,het.RecordFlag as [Record Flag] , ChallanSerialRevised.SerialNumber, "
                                sSql += " '' as SectionCode, '' AS [Cheque No], het.ChallanNo AS [Challan No], "
                                sSql += " '' AS [Cheque Date] , "
                                sSql += " het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry],"
                                sSql += " het.TaxActuallyDeposited AS [Tax Actual Deposited], het.IncomeTax AS [Income Tax], het.Surcharge,"
                                sSql += " (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, "
                                sSql += " het.Penalty, het.TotalAmount, het.Challanid , het.challan_status_indic , "
                                sSql += " isnull(het.Interest1,0) as Interest1, isnull(het.Others1,0) as Others1 , "
                                sSql += " isnull(het.TDSFileBookEntry,'') as TDSFileBookEntry ,Het.MinorHead "
                                sSql += " FROM  (OrganizationMaster AS org INNER JOIN HeadEntryTaxDepositRevised AS het ON org.OrgId = het.Orgid) "
                                sSql += " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
                                sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and het.FormCode = '" & StrCmbFormCode & "' "
                                sSql = sSql & " and het.FinYear = " & gCurrentFinyear & " "
                                sSql = sSql & " and het.challanid in (select Challanid from headentrytaxdepositRevised where orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
                                sSql = sSql & " and FormCode = '" & StrCmbFormCode & "' "
                                ' From 2013 the cheque number test sits inside the subquery rather
                                ' than on the outer row.
                                sSql = sSql & " And RecordFlag <> 'A' and FinYear >= " & gCurrentFinyear & " and ChequeNo = '" & Replace(txtSearch.Text, "'", "''") & "')"
                                sSql = sSql & " order by " & SortBy
                            Case Else
                                sSql = "SELECT org.OrgId, org.OrgName ,het.RecordFlag as [Record Flag] , ChallanSerialRevised.SerialNumber, "
                                sSql += " het.SectionCode, het.ChequeNo AS [Cheque No], het.ChallanNo AS [Challan No], "
                                sSql += " iif(het.ChequeDate='01/01/1900','',het.ChequeDate) AS [Cheque Date], "
                                sSql += " het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], "
                                sSql += " het.TaxActuallyDeposited AS [Tax Actual Deposited], "
                                sSql += " het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC],"
                                sSql += " het.Interest, het.Others, het.Penalty, het.TotalAmount, het.Challanid , het.challan_status_indic , "
                                sSql += " isnull(het.Interest1,0) as Interest1, isnull(het.Others1,0) as Others1 , "
                                sSql += " isnull(het.TDSFileBookEntry,'') as TDSFileBookEntry  "
                                sSql += " FROM (OrganizationMaster AS org INNER JOIN HeadEntryTaxDepositRevised AS het ON org.OrgId = het.Orgid) "
                                sSql += " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
                                sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and het.FormCode = '" & StrCmbFormCode & "' "
                                sSql = sSql & " and het.FinYear = " & gCurrentFinyear & " "
                                sSql = sSql & " and het.challanid in (select Challanid from headentrytaxdepositRevised where orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
                                sSql = sSql & " and FormCode = '" & StrCmbFormCode & "' "
                                sSql = sSql & " And RecordFlag <> 'A' and FinYear >= " & gCurrentFinyear & " )"
                                sSql = sSql & " and het.ChequeNo = '" & Replace(txtSearch.Text, "'", "''") & "' order by " & SortBy
                        End Select
                    Case Else
                End Select
            Else
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        sSql = "SELECT org.OrgId, org.OrgName ,het.RecordFlag as [Record Flag], ChallanSerialRevised.SerialNumber, "
                        sSql += " '' as SectionCode, ''  AS [Cheque No], het.ChallanNo AS [Challan No], "
                        sSql += " '' AS [Cheque Date] , het.BSRCode AS [BSR Code], "
                        sSql += " het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], "
                        sSql += " het.TaxActuallyDeposited AS [Tax Actual Deposited], "
                        sSql += " het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], "
                        sSql += " het.Interest, het.Others, "
                        sSql += " het.Penalty, het.TotalAmount, het.Challanid ,het.challan_status_indic , "
                        sSql += " isnull(het.Interest1,0) as Interest1, isnull(het.Others1,0) as Others1 , "
                        sSql += " isnull(het.TDSFileBookEntry,'') as TDSFileBookEntry ,Het.MinorHead "
                        sSql += " FROM (OrganizationMaster AS org INNER JOIN HeadEntryTaxDepositRevised AS het ON org.OrgId = het.Orgid) "
                        sSql += " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
                        sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and het.FormCode = '" & StrCmbFormCode & "' "
                        sSql = sSql & " and het.FinYear = " & gCurrentFinyear & "   "
                        sSql = sSql & " and het.challanid in (select Challanid from headentrytaxdepositRevised where orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
                        sSql = sSql & " and FormCode = '" & StrCmbFormCode & "' "
                        sSql = sSql & " And RecordFlag <> 'A' and FinYear >= " & gCurrentFinyear & " )"
                        sSql = sSql & " order by " & SortBy
                    Case Else
                        sSql = "SELECT org.OrgId, org.OrgName ,het.RecordFlag as [Record Flag], ChallanSerialRevised.SerialNumber, "
                        sSql += " het.SectionCode, het.ChequeNo AS [Cheque No], het.ChallanNo AS [Challan No], "
                        sSql += " iif(het.ChequeDate='01/01/1900','',het.ChequeDate) AS [Cheque Date], het.BSRCode AS [BSR Code], "
                        sSql += " het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], "
                        sSql += " het.TaxActuallyDeposited AS [Tax Actual Deposited], "
                        sSql += " het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], "
                        sSql += " het.Interest, het.Others, "
                        sSql += " het.Penalty, het.TotalAmount, het.Challanid ,het.challan_status_indic , "
                        sSql += " isnull(het.Interest1,0) as Interest1, isnull(het.Others1,0) as Others1 , "
                        sSql += " isnull(het.TDSFileBookEntry,'') as TDSFileBookEntry  "
                        sSql += " FROM (OrganizationMaster AS org INNER JOIN HeadEntryTaxDepositRevised AS het ON org.OrgId = het.Orgid) "
                        sSql += " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
                        sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and het.FormCode = '" & StrCmbFormCode & "' "
                        sSql = sSql & " and het.FinYear = " & gCurrentFinyear & "  "
                        sSql = sSql & " and het.challanid in (select Challanid from headentrytaxdepositRevised where orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
                        sSql = sSql & " and FormCode = '" & StrCmbFormCode & "' "
                        sSql = sSql & " And RecordFlag <> 'A' and FinYear >= " & gCurrentFinyear & " )"
                        sSql = sSql & " order by " & SortBy
                End Select
            End If

            ' The grid is refreshed only when rows come back. An empty result shows a message and
            ' leaves the previous rows in place.
            dt = ClsDLDataManager.getTable(sSql, True, False)
            Try
                If dt.Rows.Count > 0 Then
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                        Case Else
                            ' Before 2013, each row's section code and challan id are passed to
                            ' SetSectionCodeRevised before the grid is bound.
                            For I As Integer = 0 To dt.Rows.Count - 1
                                SetSectionCodeRevised(dt.Rows(I)("sectioncode").ToString, dt.Rows(I)("challanid").ToString)
                            Next
                    End Select
                    ' The old binding is cleared, then DataGridFormat binds the new table to the
                    ' grid.
                    DGChallan.DataSource = Nothing
                    DGChallan.BestFitColumns(BestFitColumnMode.AllCells)
                    DataGridFormat(DGChallan, dt, False)

                    If Len(txtSearch.Text) > 0 Then
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                ' Every branch sets the same short date pattern of the current
                                ' culture. The cast throws if Date of Deposit is not a date-time
                                ' column, and the inner Catch then shows the message.
                                CType(DGChallan.Columns("Date of Deposit"), GridViewDateTimeColumn).FormatString = "{0:d}"
                                CType(DGChallan.Columns("Date of Deposit"), GridViewDateTimeColumn).CustomFormat = "d"
                            Case Else
                                CType(DGChallan.Columns("Date of Deposit"), GridViewDateTimeColumn).FormatString = "{0:d}"
                                CType(DGChallan.Columns("Date of Deposit"), GridViewDateTimeColumn).CustomFormat = "d"
                        End Select
                    Else
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                CType(DGChallan.Columns("Date of Deposit"), GridViewDateTimeColumn).FormatString = "{0:d}"
                                CType(DGChallan.Columns("Date of Deposit"), GridViewDateTimeColumn).CustomFormat = "d"
                            Case Else
                                CType(DGChallan.Columns("Date of Deposit"), GridViewDateTimeColumn).FormatString = "{0:d}"
                                CType(DGChallan.Columns("Date of Deposit"), GridViewDateTimeColumn).CustomFormat = "d"
                        End Select

                    End If
                    ' Sorting is turned off on every column, so rows stay in the SortBy order from
                    ' the query.
                    For Each cn As GridViewColumn In DGChallan.Columns
                        cn.AllowSort = False
                    Next

                Else
                    ShowMessage("No Record Found !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            Catch ex As Exception
                ShowMessage(ex.Message, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End Try

        Catch ex As Exception
            ShowMessage(ex.Message.ToString, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Sums six amount boxes with Val, so empty text counts as 0 and "12abc" counts as 12. For
    ''' example, 1000 + 50 + 30 + 0 + 0 + 0 shows 1080. Both year branches use the same formula.
    ''' </summary>
    Private Sub totalAmount()
        ' Clearing first means the box is emptied even if the sum below throws.
        txtTotalAmount.Text = ""
        Select Case gCurrentFinyear
            Case Is >= 2013
                txtTotalAmount.Text = Val(txtTdsAmount.Text) + Val(txtInstrest.Text) + Val(txtEcessShac.Text) + Val(txtOthers.Text) + Val(txtSurchargeAmt.Text) + Val(txtFees.Text)
            Case Else
                txtTotalAmount.Text = Val(txtTdsAmount.Text) + Val(txtInstrest.Text) + Val(txtEcessShac.Text) + Val(txtOthers.Text) + Val(txtSurchargeAmt.Text) + Val(txtFees.Text)
        End Select
    End Sub

    ''' <summary>
    ''' Each counter function is called twice, once for the test and once for the text. A count of 3
    ''' shows "Unmatch Challan (3)", while 0 shows the label with no count.
    ''' </summary>
    Private Sub showCountChallan()
        Label22.Text = IIf(iTUNMatchChallan() = 0, "Unmatch Challan ", "Unmatch Challan (" & iTUNMatchChallan() & ")")
        Label24.Text = IIf(iTPartialMatchChallan() = 0, "Partial Challan", "Partial Challan (" & iTPartialMatchChallan() & ")")
        Label25.Text = IIf(iTUpdateChallan() = 0, "Update Challan ", "Update Challan (" & iTUpdateChallan() & ")")
        RadLabel19.Text = IIf(iTOverbookedChallan() = 0, "Overbooked Challan ", "Overbooked Challan (" & iTOverbookedChallan() & ")")
    End Sub

    ''' <summary>
    ''' Returns True when corrected tax, cess, surcharge and interest add up to less than the summed
    ''' TotalTaxdeposited of this challan's deductee rows, excluding rows flagged 'D'. Others and
    ''' fees are not counted. For example, 900 + 27 + 0 + 50 = 977 against 1000 returns True, and
    ''' btnSave refuses.
    ''' </summary>
    Private Function CheckChallnAmt() As Boolean
        'change amt validation in case of ch. amt is filled and tds amt is less...
        Dim bRet As Boolean = False
        Dim sSql As String = ""
        Dim dChAmt As Double = 0
        Dim dTds As Double = 0
        Dim sTotalTds As String = ""
        ' Uses the typed correction values, not the stored ones.
        dTds = Val(txtTdsAmount.Text) + Val(txtEcessShac.Text) + Val(txtSurchargeAmt.Text) + Val(txtInstrest.Text)
        sSql = "Select Sum(TotalTaxdeposited) from DeducteeTransactionsRevised "
        sSql &= "where orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' "
        sSql &= " and FinYear = " & gCurrentFinyear & "  and recordflag<>'D' "
        sTotalTds = ClsDLDataManager.GetScalarValue(sSql).ToString 'for update Total.Tax.deposited, is 0...

        ' An empty result, for example when the challan has no deductee rows, counts as 0, so any
        ' non-negative entry passes.
        dChAmt = IIf(sTotalTds = "", "0", sTotalTds)

        If dTds < dChAmt Then bRet = True Else bRet = False
        Return bRet
    End Function

    ''' <summary>
    ''' Fills the summary boxes from stored values, not the typed corrections. TextBox6 gets
    ''' TaxActuallyDeposited and TextBox7 the summed deductee tax. TextBox9 gets the balance:
    ''' deposited minus interest and others minus deductee tax, never below zero.
    ''' </summary>
    Private Sub ShowChallnAmt()
        Dim sSql As String = ""
        Dim dTds As Double = 0
        Dim dChAmt As Double = 0
        Dim dTotalTds As Double = 0
        Dim sTotalTds As String = ""

        sSql = ""
        sSql = "Select TaxActuallyDeposited from HeadEntryTaxDepositRevised "
        sSql &= "where orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' "
        sSql &= " and FinYear = " & gCurrentFinyear & " "
        sTotalTds = ClsDLDataManager.GetScalarValue(sSql).ToString
        ' An empty deposited amount is shown as 0.00.
        dChAmt = IIf(sTotalTds = "", "0", sTotalTds)
        TextBox6.Text = Format(CType(dChAmt, Double), "#0.00")

        sSql = ""
        dTds = 0
        sTotalTds = ""

        sSql = "Select Sum(TotalTaxdeposited) from DeducteeTransactionsRevised "
        sSql &= "where orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' "
        sSql &= " and FinYear = " & gCurrentFinyear & " and Recordflag<>'D' "
        sTotalTds = ClsDLDataManager.GetScalarValue(sSql).ToString 'for add Total.Tax.deposited, is 0... 

        ' Deleted deductee rows ('D') are excluded, and an empty sum counts as 0.
        dTds = IIf(sTotalTds = "", "0", sTotalTds)
        'TO KNOW explicit inclusion education cess is part of tds amount...
        Select Case gCurrentFinyear
            Case Is >= 2013
                dTds = dTds
                TextBox7.Text = Format(CType(dTds, Double), "#0.00")
            Case Else
                TextBox7.Text = Format(CType(dTds, Double), "#0.00")
        End Select

        Dim sSqlO As String = ""
        Dim dTotalO As Double = 0
        Dim sTotalO As String = ""

        sSqlO = ""
        sSqlO = "Select (interest+others) from HeadEntryTaxDepositRevised "
        sSqlO &= "where orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' "
        sSqlO &= " and FinYear = " & gCurrentFinyear & " "
        sTotalO = ClsDLDataManager.GetScalarValue(sSqlO).ToString
        dTotalO = IIf(sTotalO = "", "0", sTotalO)
        ' Formatting to two decimals and converting back rounds the value. For example, 50.456
        ' becomes 50.46.
        dTotalO = Format(CType(dTotalO, Double), "#0.00")

        Dim dBal As Double = 0
        ' For example, 1080 - 50 - 1000 leaves 30. The balance is formatted to two decimals and
        ' converted back, so TextBox9 shows "30" rather than "30.00".
        dBal = Format(CType((dChAmt - dTotalO) - dTds, Double), "#0.00")
        ' A negative balance, such as 1080 - 50 - 1100 = -70, is shown as "0.00".
        If dBal < 0 Then TextBox9.Text = "0.00" Else TextBox9.Text = dBal
        ' show only positible value , no negative 
    End Sub
#End Region

    Private Sub DGChallan_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGChallan.CellDoubleClick
        ' Double-clicking the header row does nothing; data rows open the challan.
        If TypeOf e.Row Is GridViewTableHeaderRowInfo Then Exit Sub

        ModifyChallan()
    End Sub

    Private Sub DGChallan_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles DGChallan.ContextMenuOpening
        ' Cancels the context menu when it is opened from a row header cell; other cells keep
        ' theirs.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DGChallan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGChallan.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled keeps the grid from also processing Enter after the challan
            ' is opened.
            e.Handled = True
            ModifyChallan()
        End If
    End Sub
    '*************************************************************************************************************************
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim sf As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' Adds the composited extended window style, so Windows paints the form and its child
        ' controls together with double buffering, which reduces flicker.
        sf = sf Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, sf)

    End Sub

    ''' <summary>
    ''' Each toggle of the book-entry box rechecks the BSR code format and moves focus to that box
    ''' when it fails. This check shows no message.
    ''' </summary>
    Private Sub Chkcorrectbook_ToggleStateChanged(ByVal sender As Object, ByVal args As StateChangedEventArgs) Handles Chkcorrectbook.ToggleStateChanged
        Dim bsrChecker As New BSRCode
        If bsrChecker.BSRCodeformatcheck(txtBSRCode.Text) = False Then
            txtBSRCode.Focus()
        End If
    End Sub
End Class
