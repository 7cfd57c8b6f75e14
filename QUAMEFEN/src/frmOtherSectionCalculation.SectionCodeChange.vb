' Handles a change of the other-section code combo. It first resets section codes that the form
' code and year do not allow, and rebuilds the remarks list for the year. It then resets and
' re-enables the entry groups and sets them up for the chosen section. Most sections hide the
' option button and the non-domestic check, query the section head master and call
' OtherSectionTaxChange; 193, 194C and 195 can instead show the option button and skip that call.
' The shared SelectOptionFlag ends up matching the option button's visibility unless the handler
' returns early. Option Compare Text makes every = and Select Case string comparison here
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each reset below sets SelectedIndex to 0 and then carries on, so every later step works on
    ''' the first item's text, not on the code the user picked.
    ''' </summary>
    Private Sub cmbOtherSectionCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOtherSectionCode.SelectedIndexChanged
        ' formcode decides which year-based limits apply; any value other than 26Q, 27Q or 27EQ
        ' skips straight to the remarks list.
        Dim ss As String = formcode.Trim.ToUpper
        ' Both sides are upper-cased, but under Option Compare Text the result would be the same
        ' without ToUpper.
        If ss = "26Q".ToUpper Then
            Select Case gCurrentFinyear
                ' From gCurrentFinyear 2012 on, 194LAA is accepted under 26Q; the empty If leaves
                ' the selection as it is.
                Case Is >= 2012
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LAA".ToUpper Then

                    End If
                ' For earlier years, picking 194LAA under 26Q snaps back to the first item:
                ' gCurrentFinyear 2011 with 194LAA selected ends at index 0.
                Case Else
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LAA".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
            End Select
        ElseIf ss = "27Q".ToUpper Then
            Select Case gCurrentFinyear
                ' In 2012 exactly, 194LC is kept and 194LD is reset to the first item.
                Case 2012

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC".ToUpper Then

                    End If
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "194LD".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
                Case Else
                    ' Years below 2011 reject both 194LC and 194LB. Year 2011 and years after 2012
                    ' fall into the empty Else and keep any code, 194LD included.
                    If gCurrentFinyear < 2011 Then
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LC".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                        If cmbOtherSectionCode.Text.Trim.ToUpper = "194LB".ToUpper Then
                            cmbOtherSectionCode.SelectedIndex = 0
                        End If
                    Else
                    End If

            End Select
        ElseIf ss = "27EQ".ToUpper Then
            Select Case gCurrentFinyear
                ' Only 2012 keeps J and K under 27EQ; every other year resets either code to the
                ' first item.
                Case 2012

                    If cmbOtherSectionCode.Text.Trim.ToUpper = "J".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "K".ToUpper Then

                    End If
                Case Else
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "J".ToUpper Or cmbOtherSectionCode.Text.Trim.ToUpper = "K".ToUpper Then
                        cmbOtherSectionCode.SelectedIndex = 0
                    End If
            End Select
        End If

        ' The remarks list depends only on gCurrentFinyear, not on the section. It is rebuilt
        ' before the Try, so it changes even when the handler exits early below.
        Select Case gCurrentFinyear
            ' Years after 2011 get a fresh list of eight entries starting with a blank choice;
            ' clearing first stops repeated selection changes from adding duplicates.
            Case Is > 2011
                CmbRemarks.Items.Clear()
                CmbRemarks.Items.Add("")
                CmbRemarks.Items.Add("A")
                CmbRemarks.Items.Add("B")
                CmbRemarks.Items.Add("C")
                CmbRemarks.Items.Add("S")
                CmbRemarks.Items.Add("T")
                CmbRemarks.Items.Add("Y")
                CmbRemarks.Items.Add("Z")
            ' Earlier years only remove S and Z from the list already loaded, so the other entries
            ' stay as they were.
            Case Else
                CmbRemarks.Items.Remove(CmbRemarks.FindItemExact("S", False))
                CmbRemarks.Items.Remove(CmbRemarks.FindItemExact("Z", False))

        End Select

        Try
            ' With no selection, or with CheckSectionLoad False, the handler ends here. Because
            ' these exits are inside the Try, the closing SelectOptionFlag update and the leaving
            ' log entry are skipped too.
            If cmbOtherSectionCode.SelectedIndex = -1 Then Exit Sub

            If CheckSectionLoad = False Then Exit Sub

            ' Hides both 193 option panels and re-enables the selection, rate and amount groups on
            ' every real selection, before the section branch decides what else to show.
            pnl193OptionSelect1.Visible = False
            pnl193OptionSelect.Visible = False

            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True

            setShecEcessFlag()

            RadCommandBar1.Enabled = True
            Clslogger.LogInfo("Entering cmbOtherSectionCode_SelectedIndexChanged event")

            Dim dr As OleDbDataReader
            ' Needs at least two items. With fewer, the handler stops after re-enabling the
            ' groups, and transactionObject.SectionCode stays unchanged.
            If cmbOtherSectionCode.Items.Count < 2 Then Exit Sub
            ' While the combo is bound to a data table, SelectedValue can be the bound DataRowView
            ' itself, whose ToString gives its type name. That case is skipped, so SectionCode
            ' only receives an actual code value.
            If cmbOtherSectionCode.SelectedValue.ToString <> "System.Data.DataRowView" Then
                transactionObject.SectionCode = cmbOtherSectionCode.SelectedValue.ToString
            End If
            ' SelectOptionFlag is cleared and the entry controls blanked before any branch runs;
            ' the flag is set again from the option button's visibility after the Try.
            SelectOptionFlag = False
            BlankControl()
            Clslogger.LogInfo("Section Selected =" + cmbOtherSectionCode.Text)
            ' Matching is on the displayed text and is case-insensitive under Option Compare Text.
            ' A code with no Case here, such as 92A or 92B, only gets the shared steps after the
            ' Select.
            Select Case cmbOtherSectionCode.Text
                Case "193"
                    ' For FinY 2007 or 2008, section 193 shows the option button and does not call
                    ' OtherSectionTaxChange; other years hide the button and do call it.
                    If FinY = 2007 Or FinY = 2008 Then
                        btnOtherSelOption.Visible = True
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False

                        ' Each branch opens a reader on the MasterOtherSectionHead query built for
                        ' its own code, advances it one row and closes it before going on.
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "193", "", "", "", "", False, ""))
                        dr.Read()
                        dr.Close()
                    Else

                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False

                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "193", "", "", "", "", False, ""))
                        dr.Read()
                        dr.Close()

                        OtherSectionTaxChange()

                    End If

                Case "194"

                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()

                Case "194A" 'Banking Company Interest
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194A", "", "", "", "", False, ""))

                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "194B"

                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194B", "", "", "", "", False, ""))

                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "194BA" 'Introduced Iniitally Nov 1, 2014 and to be applicable from Oct 1, 2014
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    Dim dr1 As OleDbDataReader
                    dr1 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BA", "", "", "", "", False, ""))
                    dr1.Read()
                    dr1.Close()
                    OtherSectionTaxChange()
                Case "194BB" 'Introduced Iniitally Nov 1, 2014 and to be applicable from Oct 1, 2014
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    Dim dr1 As OleDbDataReader
                    dr1 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BB", "", "", "", "", False, ""))
                    dr1.Read()
                    dr1.Close()
                    OtherSectionTaxChange()

                Case "194BP" 'Prizes Rates W.E.F 1 JULY 2019

                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    Dim dr1 As OleDbDataReader
                    dr1 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BP", "", "", "", "", False, ""))
                    dr1.Read()
                    dr1.Close()
                    OtherSectionTaxChange()
                Case "194BAP" 'Prizes Rates W.E.F 1 JULY 2019

                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    Dim dr1 As OleDbDataReader
                    dr1 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BAP", "", "", "", "", False, ""))
                    dr1.Read()
                    dr1.Close()
                    OtherSectionTaxChange()
                Case "194C"

                    ' CalcCheckbox runs only for FinY 2007 or 2008, before the option and date
                    ' checks.
                    If FinY = 2007 Or FinY = 2008 Then

                        CalcCheckbox()

                    End If

                    Dim choice As Integer

                    choice = 1

                    ' A stored SelectOption above 3 is cleared: 5 becomes an empty string while 2
                    ' is kept. An empty value skips the check, and a non-numeric one makes CInt
                    ' throw, sending control to the Catch.
                    If Len(SelectOption) > 0 Then
                        If CInt(SelectOption) > 3 Then
                            SelectOption = ""
                        End If
                    End If

                    ' Both the FinY test and the DateTimePicker1 date test must pass for the rates
                    ' to come straight from OtherSectionTaxChange. Otherwise the option button is
                    ' shown and OtherSectionTaxChange is not called; FinY 2008 always takes this
                    ' path.
                    If FinY >= 2009 And DateTimePicker1.Value >= CDate("01-oct-2009") Then
                        btnOtherSelOption.Visible = False

                        OtherSectionTaxChange()


                    Else
                        btnOtherSelOption.Visible = True
                    End If


                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False


                    ' Unlike most branches, 194C queries the section head after
                    ' OtherSectionTaxChange rather than before it.
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194C", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()

                Case "194D"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194D", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "194E"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194E", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()


                Case "194EE"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194EE", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()

                Case "194F"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194F", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "194G"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194G", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "194H"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194H", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "194I"
                    If FinY = 2007 Or FinY = 2008 Then

                        CalcCheckbox()

                    End If
                    ' 194I never sets the option button's visibility, so the button keeps its
                    ' earlier state, and that state then decides SelectOptionFlag after the Try.
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "194J"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194J", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "194LA"

                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False


                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LA", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()

                Case "194LAA"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LAA", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()

                Case "194LC"

                    ' 194LC shows the option button from gCurrentFinyear 2013 on (2013 shows it,
                    ' 2012 hides it); OtherSectionTaxChange runs in both cases.
                    If gCurrentFinyear >= 2013 Then
                        btnOtherSelOption.Visible = True
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                    Else
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                    End If

                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LC", "", "", "", "", False, ""))
                    dr.Read()

                    dr.Close()
                    OtherSectionTaxChange()


                Case "194LD"

                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False


                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LD", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()

                ' 195 always shows the option button, skips OtherSectionTaxChange and unlocks both
                ' surcharge boxes for manual entry.
                Case "195"
                    btnOtherSelOption.Visible = True
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    txtOtherRateSurchargeOth.Enabled = True
                    txtOtherRateSurchargeOth.ReadOnly = False
                    TxtSurPres.Enabled = True
                    TxtSurPres.ReadOnly = False
                Case "196B"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196B", "", "", "", "", False, ""))
                    dr.Read()

                    dr.Close()
                    OtherSectionTaxChange()
                Case "196C"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196C", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "196D"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196D", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "196D(1A)"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196D(1A)", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                Case "194LB"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LB", "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
                ' The single-letter codes share one branch. The query is built from the combo text
                ' itself, and only K shows the option button.
                Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K"

                    If cmbOtherSectionCode.Text.ToUpper = "K" Then

                        btnOtherSelOption.Visible = True
                    Else
                        btnOtherSelOption.Visible = False
                    End If

                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", cmbOtherSectionCode.Text, "", "", "", "", False, ""))
                    dr.Read()
                    dr.Close()
                    OtherSectionTaxChange()
            End Select
            ' CheckRecptSur runs after every branch, including codes that matched no Case.
            CheckRecptSur()
            ' 92A and 92B have no Case above, so disabling txtOtherRateECOth and
            ' txtOtherRateSHECOth here is the only section-specific step they get.
            If cmbOtherSectionCode.Text = "92A" Or cmbOtherSectionCode.Text = "92B" Then
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Enabled = False
            End If
        Catch ex As Exception
            ' Any exception from the steps above, including a failed query or CInt conversion,
            ' shows the error message and is logged, and execution still reaches the flag update
            ' below.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

        ' SelectOptionFlag ends up matching whether the option button is showing, so the branches
        ' set the flag only through that button's visibility.
        If btnOtherSelOption.Visible = True Then
            SelectOptionFlag = True
        Else
            SelectOptionFlag = False
        End If

        Clslogger.LogInfo("Leaving cmbOtherSectionCode_SelectedIndexChanged event")
    End Sub

End Class
