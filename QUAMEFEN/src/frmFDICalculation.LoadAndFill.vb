' Loading the form sets defaults, registers the error providers and fills the fixed option lists,
' then Fillform blanks the controls and fills the deductee and challan lists. When
' gCurrentTransaction holds an ID, FetchDataToEdit loads that saved FD interest row and its
' challan annexure rows into ObjTransaction and ObjChallanDetail, and then into the controls.
' CreateAnnexuresLinks then adds one link per matching annexure transaction, or removes the links
' when there are none. FirstTimeLoad, LoadType1, formcode, sChallanAttachedID and the global
' gCurrentFormCode are shared with the event handlers in the other part of the class. Closing the
' form disposes the grid form and asks the main window to reopen the grid.
Option Compare Text
Imports DataAccessLayer
Imports System.Data.SqlClient

Imports GenricClass.Section
Imports CrystalDecisions.CrystalReports.Engine
Imports GenricClass.RecipientType

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm


    '-----Attach item problem----


    Private Sub frmFDICalculation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        FirstTimeLoad = True
        CurrentTransactionID = ""
        lblNote.Visible = False
        lblNotApplicable.Text = "Not applicable for selected period"
        LoadType1 = True
        ' The global form code is reset to 26Q on every load, before Fillform copies it into
        ' formcode.
        gCurrentFormCode = "26Q"
        iStrOrgType = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "'")
        Try
            Clslogger.LogInfo(" Entering FrfrmOtherSectionCalculation2013")

            RegCap = FrmRegular.Text

            ChallanFormCheck = FromTransaction
            lblDeducteeCode.Text = ""
            ' Indexes 0 to 11 fill all twelve slots of ErrProv, which the save handler checks
            ' through ErrorFlag.
            AddErrorProvider1(txtName, ErrProv, 0)
            AddErrorProvider1(TextBoxPANNo, ErrProv, 1)
            AddErrorProvider1(txtFDRNumDeductee, ErrProv, 2)
            AddErrorProvider1(txtCustNumb, ErrProv, 3)
            AddErrorProvider1(cmbModOfInt, ErrProv, 4)
            AddErrorProvider1(cmbTDSApplicable, ErrProv, 5)
            AddErrorProvider1(dtOpening, ErrProv, 6)
            AddErrorProvider1(dtMaturity, ErrProv, 7)
            AddErrorProvider1(txtFDAmount, ErrProv, 8)
            AddErrorProvider1(txtMaturityAmt, ErrProv, 9)
            AddErrorProvider1(txtPayablePeriod, ErrProv, 10)
            AddErrorProvider1(txtInterestPaid, ErrProv, 11)


            ' The leading blank entry means no TDS choice is selected by default. FetchDataToEdit
            ' later sets the text to "Yes" or "No".
            cmbTDSApplicable.DataSource = New Object() {"", "Yes", "No"}
            cmbTDSApplicable.SelectedIndex = 0

            ' Index 1 is "No". The save handler and FetchDataToEdit switch between index 0 and 1
            ' depending on whether annexure details exist.
            cmbIsAnnexEntry.DataSource = New Object() {"Yes", "No"}
            cmbIsAnnexEntry.SelectedIndex = 1

            cmbGLHeadID.DataSource = New Object() {"475", "490"}
            cmbGLHeadID.SelectedIndex = 0

            ' Index 0 is 26Q and index 1 is 27Q, the same mapping the CheckBox1 toggle handler
            ' uses.
            cmbFormCode.DataSource = New Object() {"26Q", "27Q"}
            cmbFormCode.SelectedIndex = 0

            cmbModOfInt.DataSource = New Object() {"Yearly", "Half Yearly", "Quarterly", "Monthly", "On Maturity"}
            cmbModOfInt.SelectedIndex = 0

            ' For a new transaction the three deductee combos are cleared with -1. The catch
            ' repeats the clearing, so they still end up blank if Refresh throws.
            If (Newtransation = True) Then
                Try
                    TlsBtnSaveNew.Enabled = True
                    CboDeDeducteeName.Refresh()
                    CboDeducteeCode.Refresh()
                    CboDeducteePAN.Refresh()

                    CboDeducteeCode.SelectedIndex = -1
                    CboDeDeducteeName.SelectedIndex = -1
                    CboDeducteePAN.SelectedIndex = -1

                Catch ex As Exception
                    TlsBtnSaveNew.Enabled = True
                    CboDeducteeCode.SelectedIndex = -1
                    CboDeDeducteeName.SelectedIndex = -1
                    CboDeducteePAN.SelectedIndex = -1
                End Try

            ElseIf Newtransation = False Then

                TlsBtnSaveNew.Enabled = False

            End If
            cmbGLHeadID.Focus()
            cmbGLHeadID.Select()
            ' Fillform runs while FirstTimeLoad is still True, so challan serial events raised
            ' while its list fills are skipped by the shared selection handler. FDCalculation then
            ' runs once on the loaded values.
            Fillform()
            FirstTimeLoad = False
            FDCalculation()
            Try
                FrmRegular.Text = RegCap + "[" + SEC.getTextFormValue("194A") + "]"
            Catch ex As Exception
            End Try

        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try

        ' Placed after the Try block, so LoadType1 is cleared even when loading fails.
        LoadType1 = False
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click

        FrmFDIGrid.Close()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Both forms are taken out of the main panel, and the grid view is then reopened through the
    ''' main window.
    ''' </summary>
    Private Sub frmFDICalculation_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FrmFDIGrid.Dispose()
        FrmRegular.PnlMain.Controls.Remove(Me)
        FrmRegular.PnlMain.Controls.Remove(FrmFDIGrid)
        FrmRegular.OpenDeducteeTransactionFDIUsers("FrmFDIGrid")

    End Sub

    Private Sub frmFDICalculation_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Character code 27 is the Escape key.
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Refills the recipient type list and selects its first entry before the deductee data is
    ''' loaded.
    ''' </summary>
    Private Sub Fillform()
        Try
            RType.FillRecptType(CmbRecipientType)
            CmbRecipientType.SelectedIndex = 0
        Catch ex As Exception
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        Try


            ToolTip1.SetToolTip(CboDeDeducteeName, "Please Select the Deductee Name")
            ToolTip1.SetToolTip(CboDeducteeCode, "Please Select the Deductee Code")
            ToolTip1.OwnerDraw = False
            Dim srtQuery As String = String.Empty
            ' The query string is only logged here. The organisation label builds the same query
            ' again for its lookup.
            srtQuery = ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10)
            Clslogger.LogInfo("Query is" + vbCrLf + srtQuery)
            FrmTabMaster.LblOrgDetails.Text = "Organization : " & ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10))


            formcode = gCurrentFormCode
            Dim OffSet As Integer = IIf(FrmTabMaster.MenuStrip.Visible, FrmTabMaster.MenuStrip.Height, 0)
            Dim strquarterQuery As String = ""
            Dim dt As DataTable
            ' From fin year 2026, both form codes read the pick codes tagged SysCode 2026 in
            ' Order1 order. Before that, 27Q is limited to the listed Order1 values, and other
            ' form codes get every PickCode 24 row.
            If (formcode = "27Q") Then
                If gCurrentFinyear >= 2026 Then
                    strquarterQuery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 order by Order1"
                Else
                    strquarterQuery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (16, 21, 27, 28, 31, 49, 52, 99)"
                End If
            Else
                If gCurrentFinyear >= 2026 Then
                    strquarterQuery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 order by Order1"
                Else
                    strquarterQuery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24"
                End If

            End If

            dt = ClsDLDataManager.getTable(strquarterQuery, True, False)

            strquarterQuery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 29"
            dt = ClsDLDataManager.getTable(strquarterQuery, True, False)
            ' The lists are filled before FetchDataToEdit, which selects saved values in these
            ' combos by SelectedValue.
            BlankForm()

            FillDeductee()

            FillChlnSerial()

            ' Cleared so a new entry does not carry the challan of a previous one. FetchDataToEdit
            ' sets it again when editing.
            challanAutoID = "" ' challan table return autoid of the selected challan id next field is from challan table

            ' A non-empty gCurrentTransaction means edit mode. The loop stops at RowCount - 2, so
            ' the grid's last row is never compared.
            If Len(gCurrentTransaction) Then
                FetchDataToEdit()
                For IDX As Integer = 0 To FrmFDIGrid.DgvOrgList.RowCount - 2
                    If FrmFDIGrid.DgvOrgList.Rows(IDX).Cells("ItemID").Value = gCurrentTransaction Then
                        ChallanSerial = cmbChlnSerial.Text
                        Exit For
                    End If
                Next

                ' With a serial, the challan amount fields are shown and BalAmount starts from the
                ' challan amount. Val turns non-numeric text into 0.
                If Len(ChallanSerial) Then

                    cmbChlnSerial.Text = ChallanSerial
                    Label13.Visible = True
                    txtTotChlnAmount.Visible = True
                    Label12.Visible = True
                    TxtChallanAmount.Visible = True
                    GetChallanValue()
                    BalAmount = Val(TxtChallanAmount.Text)
                Else

                    Label13.Visible = False
                    txtTotChlnAmount.Visible = False
                    Label12.Visible = False
                    TxtChallanAmount.Visible = False


                End If


            End If

            Clslogger.LogInfo("Successfully Entering frmFDICalculation_Load event")


        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(" Error FillForm Sub routins in  frmFDICalculation Loading ")

        End Try


    End Sub
    Sub FetchDataToEdit()

        Try

            ' Stays True while the controls are filled from stored data, and is reset at the end
            ' of the success path.
            Fatcheditdata = True
            Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")
            Dim strQuery As String = ""
            Dim countstr As String = ""
            Dim strHQuery As String = ""
            Dim strDQuery As String = ""
            strQuery = "SELECT ItemID, GLHeadID, CustomerNum, DeducteeID, RecptType, Name, PAN, EffectiveDate, FDPeriod, MaturityDate, Address, ROI, FDAmount, MaturityValue, FDRNum, ModOfInterest, InterestPayablePeriod, InterestPaid, Status, IsTDSApplicable, IsResident, ChallanAttachedID, OrgID, IsSeniorCitizen, CreatedBy, CreatedDate, UpdatedBy, UpdatedDate FROM FDInterestUserData where Orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and ItemID='" & gCurrentTransaction & "'"
            ObjTransaction = ClsDLDataManager.getTable(strQuery, True, False)

            If ObjTransaction.Rows.Count > 0 Then
                ' Only annexure rows for this row's challan attachment in the current fin year and
                ' quarter are loaded.
                strQuery = "SELECT * FROM FDIChallanAnnexureDetails WHERE ChallanAttachedID='" & ObjTransaction.Rows(0)("ChallanAttachedID").ToString & "' AND FinYear=" & gCurrentFinyear & " AND Quarter='" & gCurrentQuarter & "'"
                ObjChallanDetail = ClsDLDataManager.getTable(strQuery, True, False)
                CurrentTransactionID = ObjTransaction.Rows(0)("ItemID")

                challanAutoID = ObjTransaction.Rows(0)("ChallanAttachedID")

                ' The stored attachment ID replaces the GUID made for this form instance, so the
                ' annexure lookups use the existing attachment.
                sChallanAttachedID = challanAutoID

                nChallanID = GetChallanDetails("ChallanID")

                cmbChlnSerial.SelectedValue = GetChallanDetails("ChallanID")

                ' The code and PAN combos both take a DeducteeID as their value. The name combo
                ' copies the PAN combo's index, so the name at the same list position is selected.
                CboDeducteeCode.SelectedValue = ObjTransaction.Rows(0).Item("DeducteeID")
                CboDeducteePAN.SelectedValue = ObjTransaction.Rows(0).Item("DeducteeID")
                CboDeDeducteeName.SelectedIndex = CboDeducteePAN.SelectedIndex
                cmbGLHeadID.Text = ObjTransaction.Rows(0).Item("GLHeadID")
                txtCustNumb.Text = ObjTransaction.Rows(0).Item("CustomerNum")
                txtName.Text = ObjTransaction.Rows(0).Item("Name")


                TextBoxPANNo.Text = ObjTransaction.Rows(0).Item("PAN")

                txtAddress.Text = ObjTransaction.Rows(0).Item("Address")
                txtFDRNumDeductee.Text = ObjTransaction.Rows(0).Item("FDRNum")
                dtOpening.Text = CDate(ObjTransaction.Rows(0).Item("EffectiveDate"))
                dtMaturity.Text = CDate(ObjTransaction.Rows(0).Item("MaturityDate"))
                cmbModOfInt.Text = ObjTransaction.Rows(0).Item("ModOfInterest")
                txtROIn.Text = ObjTransaction.Rows(0).Item("ROI")
                txtFDPeriod.Value = ObjTransaction.Rows(0).Item("FDPeriod")
                Try
                    ' A period value of 6.15 splits into "(6 Month, 15 Days)". A whole value such
                    ' as 12 has no part after the dot, so the index throws and the label shows
                    ' "(Month/Days)". The label is then placed so that its right edge meets the
                    ' period box.
                    Label5.Text = String.Format("({0} Month, {1} Days)", txtFDPeriod.Value.ToString.Split(".")(0).ToString, txtFDPeriod.Value.ToString.Split(".")(1).ToString)
                    Label5.Left = txtFDPeriod.Left - Label5.Width

                Catch ex As Exception
                    Label5.Text = "(Month/Days)"
                End Try

                CmbRecipientType.SelectedValue = RepientType.GetRecptType(Val(ObjTransaction.Rows(0).Item("RecptType").ToString))
                txtFDAmount.Text = ObjTransaction.Rows(0).Item("FDAmount")
                txtMaturityAmt.Text = ObjTransaction.Rows(0).Item("MaturityValue")
                txtPayablePeriod.Text = ObjTransaction.Rows(0).Item("InterestPayablePeriod")
                txtInterestPaid.Text = ObjTransaction.Rows(0).Item("InterestPaid")
                txtStatus.Text = ObjTransaction.Rows(0).Item("Status")
                ' A stored 1 shows "Yes". Null or any other value shows "No".
                cmbTDSApplicable.Text = If(IsDBNull(ObjTransaction.Rows(0).Item("IsTDSApplicable")), "No", If(ObjTransaction.Rows(0).Item("IsTDSApplicable") = 1, "Yes", "No"))
                Dim strTID As String = GetChallanDetails("TransactionID")

                ' Annexure entry shows "Yes" when the challan detail lookup returns a non-blank
                ' TransactionID.
                cmbIsAnnexEntry.Text = If(strTID.Trim <> "", "Yes", "No")

                Try
                    ' A blank resident flag is written back as "1" into the cached row, and so is
                    ' any flag whose read throws.
                    If ObjTransaction.Rows(0).Item("IsResident").ToString = "" Then
                        ObjTransaction.Rows(0).Item("IsResident") = "1"
                    End If
                Catch ex As Exception
                    ObjTransaction.Rows(0).Item("IsResident") = "1"
                End Try
                Try
                    chkIsSeniorCitizen.Checked = IIf(Val(ObjTransaction.Rows(0).Item("IsSeniorCitizen")) = 1, True, False)
                Catch ex As Exception

                End Try


            ' Setting Checked raises the toggle handler, which moves cmbFormCode and
            ' gCurrentFormCode to 26Q when checked. A null flag gives 0, which leaves the box
            ' unchecked.
            CheckBox1.Checked = If(IsDBNull(ObjTransaction.Rows(0).Item("IsResident")), 0, ObjTransaction.Rows(0).Item("IsResident"))

            ' Overrides the annexure choice set from the challan lookup whenever annexure details
            ' exist.
            If (IsAnnexureDetailExists() = True) Then
                cmbIsAnnexEntry.SelectedIndex = 0
                chkIsSeniorCitizen.Enabled = False
            Else
                cmbIsAnnexEntry.SelectedIndex = 1
            End If
            CreateAnnexuresLinks(ObjTransaction.Rows(0).Item("DeducteeID").ToString)
            End If
            Fatcheditdata = False
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try
    End Sub

    Sub CreateAnnexuresLinks(ByVal strDeducteeId As String)
        Dim DTAnn As New DataTable
        ' Selects this deductee's transactions whose IDs appear in the annexure details for the
        ' current attachment, organisation, fin year and quarter, filtered by the shown form code.
        DTAnn = ClsDLDataManager.getTable("SELECT TransactionID FROM DeducteeTransactions2013 WHERE TransactionID IN(SELECT DISTINCT TransactionID FROM FDIChallanAnnexureDetails WHERE ChallanAttachedID='" & sChallanAttachedID & "' and  OrgID='" & My.Settings.gCurrentOrgID & "' AND FinYear=" & gCurrentFinyear & " AND Quarter='" & gCurrentQuarter & "') AND Orgid = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & strDeducteeId & "' AND Finyear = " & gCurrentFinyear & " AND FormCode = '" & cmbFormCode.Text & "' AND DDqtr = " & gCurrentQuarter & "", True, False)
        If DTAnn.Rows.Count > 0 Then
            Dim ctrCount As Long = 0
            lblNote.Text = "Please ensure to check all details in Annexure-1 entries before generation. Link to entries are given below:"
            lblNote.Visible = True
            For i As Integer = 0 To DTAnn.Rows.Count - 1
                Dim newLink As New LinkLabel
                newLink.Name = "lnk" & i
                newLink.Text = "Annexure I - " & cmbFormCode.Text & " : " & CboDeDeducteeName.Text
                newLink.Font = New Font("Arial", 9)
                newLink.AutoSize = True
                newLink.Tag = DTAnn(i)("TransactionId").ToString
                pnlAttachedItems.Controls.Add(newLink)
                ' Links stack 30px apart below lnkLbl1. The third link (i = 2) sits 60px below it.
                newLink.Location = New Point(lnkLbl1.Location.X, lnkLbl1.Location.Y + ctrCount)
                ctrCount += 30
                ' Each link's Tag holds its TransactionId, which the click handler passes to
                ' OpenAnnexureEntry.
                AddHandler newLink.LinkClicked, AddressOf myLink_LinkClicked
                newLink.Visible = True
                Application.DoEvents()
            Next
        Else
            ' Walks backwards because disposing a control removes it from the collection and
            ' shifts the later indexes down.
            For iCtr As Integer = pnlAttachedItems.Controls.Count - 1 To 0 Step -1
                Dim ctr As Control = pnlAttachedItems.Controls(iCtr)
                If ctr.Name.ToLower.Contains("lnk") Then
                    ctr.Dispose()
                    lblNote.Visible = False
                End If
            Next
        End If
    End Sub
    Private Sub myLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        OpenAnnexureEntry(sender.Tag)
    End Sub

    Private Sub GetFillchallanamount()
        GetChallanValue()
    End Sub


    ''' <summary>
    ''' Maps quarter 1 to 4 onto a parenthesised list of month numbers that suits an SQL IN clause.
    ''' Any other number falls back to quarter 1, so 0 gives "(1,2,3)".
    ''' </summary>
    Public Function GetChMonth(ByVal iQuarter As Integer) As String
        Dim strMonth As String
        strMonth = ""
        Select Case iQuarter
            Case 1 : strMonth = "(1,2,3)"
            Case 2 : strMonth = "(4,5,6)"
            Case 3 : strMonth = "(7,8,9)"
            Case 4 : strMonth = "(10,11,12)"
            Case Else : strMonth = "(1,2,3)"
        End Select
        Return strMonth
    End Function

End Class
