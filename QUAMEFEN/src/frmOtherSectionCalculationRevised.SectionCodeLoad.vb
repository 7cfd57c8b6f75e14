' Loads the tax fields of the other-section form for whichever section code is in
' cmbOtherSectionCode. First it may push the combo back to its first item when the code does not
' apply to the current form code and year, and it rebuilds or trims the CmbRemarks list. Then, if
' a section is selected and CheckSectionLoad allows it, it enables the entry groups and calls
' setShecEcessFlag. It copies the section into TransactionObject, clears controls with
' BlankControl and runs a per-section branch that sets the option-button visibility, queries
' MasterOtherSectionHead and usually calls OtherSectionTaxChange. It finishes with CheckRecptSur,
' syncs SelectOptionFlag to the option button and adjusts CmbRemarks again by FinY and section.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls
Imports LicenseManager
Imports TheDigitalLicenseProvider
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Windows.Forms.LinkLabel
Imports Scripting
Imports System.Math
Imports Telerik.WinControls.UI
Imports TelerikData
Imports QUAMEFEN.frmMain
Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Errors inside the Try block are shown through getErrorMsg and logged rather than rethrown.
    ''' An early Exit Sub inside the Try skips everything after it, including the SelectOptionFlag
    ''' sync and the final remarks adjustment.
    ''' </summary>
    Private Sub LoadSectionCodeIndex()
        ' The form code is trimmed and upper-cased before matching. Because of Option Compare
        ' Text, the string matches in this file ignore case anyway.
        Select Case modCommon.SFormCode.Trim.ToUpper
            Case "26Q".ToUpper
                ' Year 2012 has an empty case, so in that year no section code is reset for this
                ' form. The same holds for 27Q and 27EQ below.
                Select Case gCurrentFinyear
                    Case 2012
                    Case Else
                        ' Resetting to index 0 makes the later checks and the per-section branch
                        ' see whatever code sits first in the list.
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LAA".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                End Select
            Case "27Q".ToUpper
                Select Case gCurrentFinyear
                    Case 2012
                    Case Else
                        ' Before 2011, 194LC and 194LB are reset. From 2011 on (other than 2012),
                        ' 194LC and its three (2) variants are reset instead, so 194LB stays
                        ' selectable.
                        If gCurrentFinyear < 2011 Then
                            If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC".ToUpper Then
                                cmbOtherSectionCode.SelectedIndex = 0
                            End If
                            If cmbOtherSectionCode.Text.Trim.ToUpper = "194LB".ToUpper Then
                                cmbOtherSectionCode.SelectedIndex = 0
                            End If
                        Else
                            If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC".ToUpper Then
                                cmbOtherSectionCode.SelectedIndex = 0
                            End If
                            If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC(2)(i)".ToUpper Then
                                cmbOtherSectionCode.SelectedIndex = 0
                            End If
                            If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC(2)(ib)".ToUpper Then
                                cmbOtherSectionCode.SelectedIndex = 0
                            End If
                            If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC(2)(ic)".ToUpper Then
                                cmbOtherSectionCode.SelectedIndex = 0
                            End If
                        End If
                End Select
            Case "27EQ".ToUpper
                Select Case gCurrentFinyear
                    Case 2012
                    Case Else
                        ' Only the letter codes J and K are pushed back for 27EQ. Both sides of Or
                        ' are evaluated, which is harmless here because both are plain text reads.
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "J".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "K".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                End Select
            Case Else
        End Select

        ' Below 2011 year so S & Y option should not be visible
        If gCurrentFinyear > 2011 Then
            ' The list is rebuilt from scratch with seven entries: blank, A, B, C, S, T, Y. Items
            ' already there are removed first, so repeated calls do not duplicate them.
            CmbRemarks.Items.Clear()
            CmbRemarks.Items.Add("")
            CmbRemarks.Items.Add("A")
            CmbRemarks.Items.Add("B")
            CmbRemarks.Items.Add("C")
            CmbRemarks.Items.Add("S")
            CmbRemarks.Items.Add("T")
            CmbRemarks.Items.Add("Y")
        Else
            ' For 2011 and earlier, only S is taken out (FindItemExact with case-insensitive
            ' matching), and whatever else the list holds stays.
            CmbRemarks.Items.Remove(CmbRemarks.FindItemExact("S", False))
        End If

        ' The Try block covers everything up to the 92A/92B check. After a caught exception,
        ' execution still reaches the SelectOptionFlag sync and the remarks adjustment.
        Try
            ' With nothing selected there is no section to load. The CmbRemarks changes above have
            ' already been applied.
            If cmbOtherSectionCode.SelectedIndex = -1 Then Exit Sub
            ' CheckSectionLoad acts as a gate here. When it is False, the panels, groups and flags
            ' below keep their previous state.
            If Me.CheckSectionLoad = False Then Exit Sub

            ' The two 193 option panels are hidden for every section. None of the branches below
            ' shows them again.
            pnl193OptionSelect1.Visible = False
            pnl193OptionSelect.Visible = False

            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True

            ' setShecEcessFlag runs before the section-specific branch, so any flag it sets is in
            ' place when OtherSectionTaxChange runs.
            setShecEcessFlag()

            RadCommandBar1.Enabled = True

            ' The log text names the SelectedIndexChanged event; the matching "Leaving" entry is
            ' written only on paths that reach the end.
            Clslogger.LogInfo("Entering cmbOtherSectionCode_SelectedIndexChanged event")
            ' With fewer than two items the method stops here, after the groups and command bar
            ' have already been enabled.
            If cmbOtherSectionCode.Items.Count < 2 Then Exit Sub


            ' If the combo is data-bound but yields a whole row, SelectedValue.ToString gives the
            ' DataRowView type name. That text is filtered out, so TransactionObject.SectionCode
            ' keeps its previous value. A Nothing SelectedValue would throw here and land in the
            ' Catch.
            If cmbOtherSectionCode.SelectedValue.ToString <> "System.Data.DataRowView" Then
                TransactionObject.SectionCode = cmbOtherSectionCode.SelectedValue.ToString
            End If

            ' The flag is cleared before the branch, and it is set again from the option button's
            ' visibility after the Try block.
            SelectOptionFlag = False
            Dim RateRS As OleDb.OleDbDataReader
            Dim RateRS1 As OleDb.OleDbDataReader
            Dim tempStr As String

            ' BlankControl runs before the per-section branch, so the visibility and rate changes
            ' made below are not undone by it.
            BlankControl()
            Clslogger.LogInfo("Section Selected =" + cmbOtherSectionCode.Text)
            ' Matching is exact apart from case, and unlike the checks above the text is not
            ' trimmed. Codes with no case here, such as 92A or 92B, skip the query and
            ' OtherSectionTaxChange but still go through CheckRecptSur and the check after the
            ' branch.
            Select Case cmbOtherSectionCode.Text
                Case "193"
                    ' For 193 in FinY 2007 or 2008, the option button is shown and
                    ' OtherSectionTaxChange is not called. In other years the button is hidden and
                    ' the tax is recalculated immediately.
                    If FinY = 2007 Or FinY = 2008 Then
                        btnOtherSelOption.Visible = True
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        ' Each branch builds a MasterOtherSectionHead query keyed by the section
                        ' code, reads one row and closes the reader before any recalculation. No
                        ' reader stays open across OtherSectionTaxChange.
                        tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "193", "", "", "", "", False, "")
                        RateRS = ClsDLDataManager.getDataReader(tempStr)
                        RateRS.Read()
                        RateRS.Close()
                    Else
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "193", "", "", "", "", False, "")
                        RateRS = ClsDLDataManager.getDataReader(tempStr)
                        RateRS.Read()
                        RateRS.Close()
                        Call OtherSectionTaxChange()
                    End If
                Case "194"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194A"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194A", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194B"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194B", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194BA"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BA", "", "", "", "", False, "")
                    ' The 194B-family branches use RateRS1 instead of RateRS, but they follow the
                    ' same read-then-close sequence.
                    RateRS1 = ClsDLDataManager.getDataReader(tempStr)
                    RateRS1.Read()
                    RateRS1.Close()
                    Call OtherSectionTaxChange()
                Case "194BB"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BB", "", "", "", "", False, "")
                    RateRS1 = ClsDLDataManager.getDataReader(tempStr)
                    RateRS1.Read()
                    RateRS1.Close()
                    Call OtherSectionTaxChange()
                Case "194BP"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BP", "", "", "", "", False, "")
                    RateRS1 = ClsDLDataManager.getDataReader(tempStr)
                    RateRS1.Read()
                    RateRS1.Close()
                    Call OtherSectionTaxChange()
                Case "194BAP"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BAP", "", "", "", "", False, "")
                    RateRS1 = ClsDLDataManager.getDataReader(tempStr)
                    RateRS1.Read()
                    RateRS1.Close()
                    Call OtherSectionTaxChange()
                Case "194C"
                    ' CalcCheckbox is called only for FinY 2007 and 2008, before SelectOption is
                    ' checked.
                    If FinY = 2007 Or FinY = 2008 Then
                        Call CalcCheckbox()
                    End If
                    ' A stored option above 3 is cleared. For example, "5" becomes "" while "2" is
                    ' kept. A non-numeric SelectOption would make CInt throw into the Catch.
                    If Len(SelectOption) > 0 Then
                        If CInt(SelectOption) > 3 Then
                            SelectOption = ""
                        End If
                    End If
                    ' Both conditions must hold for the button to be hidden and the tax
                    ' recalculated. With FinY 2009 and a date of 15-Sep-2009, the button is shown
                    ' and no recalculation happens here. With FinY 2008, any date shows the
                    ' button. The date literal is parsed with the current culture.
                    If FinY >= 2009 And DateTimePicker1.Value >= CDate("01-oct-2009") Then
                        btnOtherSelOption.Visible = False
                        Call OtherSectionTaxChange()
                    Else
                        btnOtherSelOption.Visible = True
                    End If
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    ' In this branch the query runs after OtherSectionTaxChange, unlike most other
                    ' sections where it runs before.
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194C", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                Case "194D"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194D", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194E"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194E", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194EE"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194EE", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194F"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194F", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194G"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194G", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194H"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194H", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194I"
                    ' The option button is hidden first, so its value here decides SelectOptionFlag
                    ' below.
                    btnOtherSelOption.Visible = False
                    ' As with 194C, the 2007/2008 years call CalcCheckbox, but the option button
                    ' stays hidden for 194I.
                    If FinY = 2007 Or FinY = 2008 Then
                        Call CalcCheckbox()
                    End If
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194J"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194J", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()

                    Call OtherSectionTaxChange()

                Case "194LA"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LA", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194LAA"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LAA", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194LC"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LC", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194LC(2)(i)"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LC(2)(i)", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194LC(2)(ib)"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LC(2)(ib)", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194LC(2)(ic)"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LC(2)(ic)", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                ' 195 shows the option button and does not call OtherSectionTaxChange. Both
                ' surcharge text boxes are made editable, both Enabled and not ReadOnly, for
                ' manual entry.
                Case "195"
                    btnOtherSelOption.Visible = True
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    txtOtherRateSurchargeOth.Enabled = True
                    txtOtherRateSurchargeOth.ReadOnly = False
                    TxtSurPres.Enabled = True
                    TxtSurPres.ReadOnly = False

                Case "196B"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196B", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "196C"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196C", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "196D"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196D", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "196D(1A)"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196D(1A)", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                Case "194LB"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LB", "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()
                ' All eleven letter codes share one branch, and only K shows the option button.
                ' The query uses the combo text itself as the section key.
                Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K"
                    If cmbOtherSectionCode.Text.ToUpper = "K" Then
                        btnOtherSelOption.Visible = True
                    Else
                        btnOtherSelOption.Visible = False
                    End If

                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    tempStr = ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", cmbOtherSectionCode.Text, "", "", "", "", False, "")
                    RateRS = ClsDLDataManager.getDataReader(tempStr)
                    RateRS.Read()
                    RateRS.Close()
                    Call OtherSectionTaxChange()

            End Select

            ' CheckRecptSur runs after every matched or unmatched section, so it sees the
            ' visibility and rate state the branch left behind.
            CheckRecptSur()

            ' 92A and 92B have no case in the branch, so this is the only handling they get: the
            ' EC and SHEC rate boxes are disabled. This method does not re-enable those boxes for
            ' other codes.
            If cmbOtherSectionCode.Text = "92A" Or cmbOtherSectionCode.Text = "92B" Then

                txtOtherRateECOth.Enabled = False

                txtOtherRateSHECOth.Enabled = False


            End If
        Catch ex As exception

            ' The error message is shown before the exception is logged, and the method then
            ' continues with the code after the Try block.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

        ' SelectOptionFlag mirrors the option button's final visibility. For example, 195 or K
        ' gives True, while 194J gives False. This line is skipped when an Exit Sub above was
        ' taken.
        If btnOtherSelOption.Visible = True Then
            SelectOptionFlag = True
        Else
            SelectOptionFlag = False
        End If


        ' This check uses FinY, while the rebuild at the top uses gCurrentFinyear. Below 2012 only
        ' S is removed, leaving the other items as they are.
        Select Case FinY
            Case Is < 2012
                ' Below 2011 year so S & Y option should not be visible
                CmbRemarks.Items.Remove(CmbRemarks.FindItemExact("S", False))

            Case Else
                ' From 2012 on, only 194J and 195 get the full seven-item list back. Any other
                ' section loses just S. For example, if the list was rebuilt at the top, 194C ends
                ' with blank, A, B, C, T, Y.
                Select Case cmbOtherSectionCode.Text
                    Case "194J", "195"
                        CmbRemarks.Items.Clear()
                        CmbRemarks.Items.Add("")
                        CmbRemarks.Items.Add("A")
                        CmbRemarks.Items.Add("B")
                        CmbRemarks.Items.Add("C")
                        CmbRemarks.Items.Add("S")
                        CmbRemarks.Items.Add("T")
                        CmbRemarks.Items.Add("Y")
                    Case Else
                        CmbRemarks.Items.Remove(CmbRemarks.FindItemExact("S", False))
                End Select

        End Select

        ' This entry is written only when the method reaches its end, including after a caught
        ' exception, but not after an early Exit Sub.
        Clslogger.LogInfo("Leaving cmbOtherSectionCode_SelectedIndexChanged event")

    End Sub

End Class
