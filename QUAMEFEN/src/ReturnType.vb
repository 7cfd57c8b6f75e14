' Lets the user choose a regular or revised (correction) return, a quarter, a form type and,
' optionally, a date range, then opens the next form. The choices are stored in application
' settings and in shared globals for later forms. Load reads the organisation password, fills the
' quarter list and restores saved choices. Quarter changes go through getDateTimeValue, which sets
' the date pickers to that quarter's bounds. On OK, btnOK_Click checks the password and picks the
' filing version, saves dates and quarter, sets the form code and correction flags, and then shows
' either FrmRegular or the guidance dialog Dialog2. fTab must be assigned before the form loads,
' because Load and getDateTimeValue read fTab.CmbFinYear.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
Partial Public Class ReturnType

    ''' <summary>
    ''' Organisation password read once in Load. When it is empty after trimming, the prompt is
    ''' hidden and btnOK_Click skips the check under the same test.
    ''' </summary>
    Dim iOrgPwd As String
    ''' <summary>
    ''' Owning MDI form, read for its financial-year text and hidden or recaptioned when this form
    ''' hands over to the next one.
    ''' </summary>
    Public fTab As FrmMDI
    ''' <summary>
    ''' Tells getDateTimeValue whether it may restore the saved CSI range (False) or must use the
    ''' fixed quarter bounds (True). CmbQuarter_SelectedIndexChanged sets it to True.
    ''' </summary>
    Dim IndexChanged As Boolean = False
    ''' <summary>
    ''' Stops Dialog2 from being shown a second time within one OK click. The revised branch resets
    ''' it to False once it is finished with it.
    ''' </summary>
    Dim isCheckedBoxSelected As Boolean = False
    Private Sub ReturnType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The order of the steps below matters: setting the quarter and the radio buttons raises
        ' change handlers that rebuild the layout and the dates.
        Call ChangeBackGroundImage(Me)

        ' From tax year 2026 onward the captions gain section numbers. Each caption after the
        ' first is shifted further right (10, 20, 30 px) so the longer texts do not overlap.
        If gCurrentFinyear >= 2026 Then
            RadioButtonForm24Q.Text = "138/24Q"
            RadioButtonForm26Q.Location = New System.Drawing.Point(RadioButtonForm26Q.Location.X + 10, RadioButtonForm26Q.Location.Y)
            RadioButtonForm26Q.Text = "140/26Q"
            RadioButtonForm27Q.Location = New System.Drawing.Point(RadioButtonForm27Q.Location.X + 20, RadioButtonForm27Q.Location.Y)
            RadioButtonForm27Q.Text = "144/27Q"
            RadioButtonForm27EQ.Location = New System.Drawing.Point(RadioButtonForm27EQ.Location.X + 30, RadioButtonForm27EQ.Location.Y)
            RadioButtonForm27EQ.Text = "143/27EQ"
        End If


        RadioButtonForm15GH.Visible = False
        ' Single quotes in the organisation id are doubled so the value stays inside the SQL
        ' string literal, so O'Neil is sent as O''Neil.
        iOrgPwd = GetScalarValue("Select OrgPassword From OrganizationMaster Where OrgId = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")

        If iOrgPwd.Trim.Length = 0 Then
            lblPwd.Visible = False
            txtPwd.Visible = False
        End If

        ' Selecting index 0 raises SelectedIndexChanged, which sets IndexChanged to True. That is
        ' why it is reset to False before getDateTimeValue runs.
        CmbQuarter.Items.Clear()
        Call fillQuarter1(CmbQuarter)
        CmbQuarter.SelectedIndex = 0

        ' Checking rdbRegular raises its CheckedChanged handler, which runs ChkRdb and
        ' MarkedRegular to set up the panels and height.
        rdbRegular.Checked = True
        Label3.Visible = True
        Label4.Visible = True
        DateTimePickerFrom.Visible = True
        DateTimePickerTo.Visible = True
        IndexChanged = False
        ' With IndexChanged False, getDateTimeValue may bring back the range saved by the last OK
        ' click, if that range belongs to the selected financial year.
        getDateTimeValue()
        ' Called directly so the date controls are hidden when the box starts unchecked. The saved
        ' setting applied on the next line can raise the toggle handlers again.
        ChkAutoCsi_CheckStateChanged(sender, e)
        ChkAutoCsi.Checked = My.Settings.GsAutoCsi
        ' Users at authorisation level 2 cannot switch to a revised return or change the auto-CSI
        ' option.
        If UserAuthLevel = 2 Then
            rdbRevised.Enabled = False
            ChkAutoCsi.Enabled = False
            Label2.Enabled = False
        End If
        If bFormRevisedType Then
            rdbRevised.Checked = True
            ChkRdb() ' added to ensure after clicking on imprtrev form revised type is checked all required function are fired(which were not firing in new flow of revised) other than this msg need not to be removed
            RevisedQtr = GlobalRevisedFunction.Selectquarter()
        End If
        ' GsQtr is stored 1-based, so a value of 3 selects index 2 (October to December). Zero
        ' leaves the first quarter selected. The change passes through SelectedIndexChanging,
        ' which can refuse it for unregistered users.
        If My.Settings.GsQtr > 0 Then CmbQuarter.SelectedIndex = My.Settings.GsQtr - 1
    End Sub
    ''' <summary>
    ''' Sets the From and To pickers for the selected quarter. Index 0 gives 1 Apr to 30 Jun, index
    ''' 1 gives 1 Jul to 30 Sep, index 2 gives 1 Oct to 31 Dec, and index 3 gives 1 Jan to 31 Mar of
    ''' the following year. Any other index, such as -1, leaves the pickers unchanged.
    ''' </summary>
    Private Sub getDateTimeValue()
        If IndexChanged = False Then
            ' The saved range is reused only when the first four characters of the financial-year
            ' text match the year of the saved From date. For example, a year text starting "2024"
            ' matches a saved From date in 2024.
            If fTab.CmbFinYear.Text.Substring(0, 4) = My.Settings.CSiFromDate.Year.ToString() Then
                DateTimePickerFrom.Value = My.Settings.CSiFromDate
                DateTimePickerTo.Value = My.Settings.CsiToDate
                ' GQuarter is the 0-based index that btnOK_Click saved together with the two
                ' dates.
                CmbQuarter.SelectedIndex = My.Settings.GQuarter
            Else
                If CmbQuarter.SelectedIndex = 0 Then
                    DateTimePickerFrom.Value = New Date(gCurrentFinyear, 4, 1)
                    DateTimePickerTo.Value = New Date(gCurrentFinyear, 6, 30)
                ElseIf CmbQuarter.SelectedIndex = 1 Then
                    DateTimePickerFrom.Value = New Date(gCurrentFinyear, 7, 1)
                    DateTimePickerTo.Value = New Date(gCurrentFinyear, 9, 30)
                ElseIf CmbQuarter.SelectedIndex = 2 Then
                    DateTimePickerFrom.Value = New Date(gCurrentFinyear, 10, 1)
                    DateTimePickerTo.Value = New Date(gCurrentFinyear, 12, 31)
                ElseIf CmbQuarter.SelectedIndex = 3 Then
                    ' The fourth quarter falls in the next calendar year. With
                    ' gCurrentFinyear 2024, index 3 gives 01/01/2025 to 31/03/2025.
                    DateTimePickerFrom.Value = New Date(gCurrentFinyear + 1, 1, 1)
                    DateTimePickerTo.Value = New Date(gCurrentFinyear + 1, 3, 31)

                End If
            End If
        ElseIf IndexChanged = True Then
            If CmbQuarter.SelectedIndex = 0 Then
                DateTimePickerFrom.Value = New Date(gCurrentFinyear, 4, 1)
                DateTimePickerTo.Value = New Date(gCurrentFinyear, 6, 30)
            ElseIf CmbQuarter.SelectedIndex = 1 Then
                DateTimePickerFrom.Value = New Date(gCurrentFinyear, 7, 1)
                DateTimePickerTo.Value = New Date(gCurrentFinyear, 9, 30)
            ElseIf CmbQuarter.SelectedIndex = 2 Then
                DateTimePickerFrom.Value = New Date(gCurrentFinyear, 10, 1)
                DateTimePickerTo.Value = New Date(gCurrentFinyear, 12, 31)
            ElseIf CmbQuarter.SelectedIndex = 3 Then
                DateTimePickerFrom.Value = New Date(gCurrentFinyear + 1, 1, 1)
                DateTimePickerTo.Value = New Date(gCurrentFinyear + 1, 3, 31)
            End If
        End If
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Restores the MDI caption to the product name and closes without saving any choice.
        fTab.Text = sProdName
        Me.Close()
    End Sub
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Try

            FrmRegular.ChangeFormNames()

            ' Checked only when the organisation has a password. Both sides are trimmed before
            ' comparing. On failure, focus goes back to the box and nothing is saved.
            If iOrgPwd.Trim.Length > 0 Then
                If txtPwd.Text.Trim.Length = 0 Then
                    ShowMessage("Please enter the password.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    txtPwd.Select()
                    Exit Sub
                ElseIf txtPwd.Text.Trim <> iOrgPwd.Trim Then
                    ShowMessage("Incorrect Password.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    txtPwd.Select()
                    Exit Sub
                End If
            End If
            ' The regular return always uses "3.4". A revised return uses "2.132" when Rdb126 is
            ' checked (MarkedRevised checks it for financial years before 2010) and "3.4"
            ' otherwise. If neither version radio is checked, the previous values stay.
            If rdbRegular.Checked = True Then
                FillingVersion = "3.4"
                VersionRevised = "3.4"
            ElseIf rdbRevised.Checked = True Then
                If Rdb126.Checked = True Then
                    FillingVersion = "2.132"
                    VersionRevised = "2.132"
                ElseIf rdb128.Checked = True Then
                    FillingVersion = "3.4"
                    VersionRevised = "3.4"
                End If
            End If
            Dim fininyear As Integer
            ' Under Option Strict Off the four-character string converts implicitly to Integer.
            fininyear = fTab.CmbFinYear.Text.Trim.Substring(0, 4)
            ' For 2005 and 2006 only a revised return may continue. The regular choice is refused
            ' before any setting is written.
            If fininyear = 2005 Or fininyear = 2006 Then
                If rdbRegular.Checked = True Then
                    ShowMessage("Not applicable for regular return  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf rdbRevised.Checked = True Then
                End If
            End If


            Dim ClientFile As String
            Dim stan As String
            Dim stancode As String


            ' Day and month are left-padded to two digits, so 1 April becomes "01" and "04" for
            ' the dd/MM/yyyy text built below.
            fromDD = DateTimePickerFrom.Value.Day
            FromMonth = DateTimePickerFrom.Value.Month
            FromYear = DateTimePickerFrom.Value.Year
            If Len(fromDD) = 1 Then fromDD = "0" & fromDD
            If Len(FromMonth) = 1 Then FromMonth = "0" & FromMonth

            ToDD = DateTimePickerTo.Value.Day
            ToMonth = DateTimePickerTo.Value.Month
            ToYear = DateTimePickerTo.Value.Year
            If Len(ToDD) = 1 Then ToDD = "0" & ToDD
            If Len(ToMonth) = 1 Then ToMonth = "0" & ToMonth


            ' A February From day above 28 is stepped down to 28 unless the year is a leap year,
            ' in which case the loop exits at once. Any other month skips the loop.
            While Convert.ToInt16(fromDD) > 28 And (FromMonth = "02" Or FromMonth = "2")
                If (DateTime.IsLeapYear(FromYear)) Then
                    Exit While
                Else
                    fromDD = Convert.ToInt16(fromDD) - 1
                End If
            End While

            ' Saves the range and the 0-based quarter, which getDateTimeValue restores on the next
            ' open for the same year.
            My.Settings.CSiFromDate = CDate(fromDD & "/" & FromMonth & "/" & FromYear)
            My.Settings.CsiToDate = CDate(ToDD & "/" & ToMonth & "/" & ToYear)
            My.Settings.GQuarter = CmbQuarter.SelectedIndex
            My.Settings.Save()
            ' gCurrentQuarter is 1-based, so index 2 becomes 3. It feeds the "Quarter 3" label and
            ' the "Q3" argument passed to ChkOpenUser.
            gCurrentQuarter = CmbQuarter.SelectedIndex + 1
            ' The form is hidden before any following step can end this handler, including the
            ' early exit for a missing organisation.
            Me.Visible = False

            If ChkAutoCsi.Checked Then AutoCSI = True Else AutoCSI = False


            If rdbRegular.Checked = True Then    'REgular Form

                ' Same caption rule as the revised 15GH path below: "Tax Year(...)" from 2026
                ' onward and "FY(...)" before that.
                If gCurrentFinyear >= 2026 Then
                    FrmRegular.lblFinYearValue.Text = "Tax Year(" & fTab.CmbFinYear.Text & ")"
                Else
                    FrmRegular.lblFinYearValue.Text = "FY(" & fTab.CmbFinYear.Text & ")"
                End If
                FrmRegular.Text = sProdName & "-" & gCurrentOrgName
                FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter
                FrmRegular.fTab = fTab

                ' The checked radio sets sClientForm and the saved form index: 0 for 24Q, 1 for
                ' 26Q, 2 for 27Q, 3 for 27EQ and 4 for 15GH.
                If RadioButtonForm24Q.Checked = True Then
                    sClientForm = "24Q"
                    My.Settings.GsFormCode = 0
                    IsRevised15GH = False

                End If

                If RadioButtonForm26Q.Checked = True Then
                    sClientForm = "26Q"
                    My.Settings.GsFormCode = 1
                    IsRevised15GH = False
                End If
                If RadioButtonForm27Q.Checked = True Then
                    sClientForm = "27Q"
                    My.Settings.GsFormCode = 2
                    IsRevised15GH = False
                End If
                If RadioButtonForm27EQ.Checked = True Then
                    sClientForm = "27EQ"
                    My.Settings.GsFormCode = 3
                    IsRevised15GH = False
                End If
                If RadioButtonForm15GH.Checked = True Then
                    sClientForm = "15GH"
                    My.Settings.GsFormCode = 4
                    IsRevised15GH = False
                End If


                ' Receives the organisation, user, starting year, quarter tag and form. Its result
                ' is not used here.
                If ChkOpenUser(My.Settings.gCurrentOrgID.ToString, strUser, Microsoft.VisualBasic.Left(fTab.CmbFinYear.Text, 4), "Q" & gCurrentQuarter, sClientForm) Then
                End If

                ' The MDI form is hidden while FrmRegular is shown. This form is then closed, and
                ' the code after the If still runs.
                fTab.Visible = False
                fTab.MaximizeBox = True

                FrmRegular.Show()
                Me.Close()
                FrmRegular.Focus()

            Else
                ' Revised path. Any exception here is reported by getErrorMsg, and the handler
                ' then continues to the .csi clean-up.
                Try
                    TopMenuSettings()
                    ' Only the four TDS forms map to gCurrentFormCode. A 15GH choice leaves the
                    ' previous value.
                    If RadioButtonForm24Q.Checked = True Then gCurrentFormCode = "24Q"
                    If RadioButtonForm26Q.Checked = True Then gCurrentFormCode = "26Q"
                    If RadioButtonForm27Q.Checked = True Then gCurrentFormCode = "27Q"
                    If RadioButtonForm27EQ.Checked = True Then gCurrentFormCode = "27EQ"

                    If My.Settings.gCurrentOrgID = "" Then
                        ShowMessage("Please create an Organization", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                    If rdbRevised.Checked = True Then
                        IsRevised15GH = True ' sent true to window cancellation of form
                    Else
                        IsRevised15GH = False
                    End If

                    'Changes For revised 15gh form
                    If rdbRevised.Checked = True Then
                        ' The correction types ticked here are read by the correction workspace.
                        setFalgValue()
                        ' StrCmbFormCode decides which instructions Dialog2 shows: the 15G/15H
                        ' steps or the general correction steps.
                        StrCmbFormCode = SelectFormCode(Me)
                        RevisedQtr = GlobalRevisedFunction.Selectquarter()
                        ' The 15GH dialog hides the link and the second text box and is shown with
                        ' no re-entry guard.
                        If StrCmbFormCode = "15GH" Then
                            IsRevised15GH = True
                            Dialog2.TextBox1.Multiline = True
                            Dialog2.LinkLabel1.Visible = False
                            Dialog2.TextBox2.Visible = False
                            Dialog2.TextBox1.Text = Space(20) & "Steps to be followed for filing correction statement of Form 15G/15H:" & vbCrLf & vbCrLf & _
                            Space(10) & "1." & Space(1) & " When filing Correction Statement, enter only those records which are to be added/" & vbCrLf & _
                            Space(15) & "updation/deleted." & vbCrLf & vbCrLf & _
                            Space(10) & "2." & Space(1) & " For Adding/Deleting/Updating a record, the Record Type field in Basic Details tab" & vbCrLf & _
                            Space(15) & "should be selected as below" & vbCrLf & vbCrLf & _
                            Space(20) & " A- For Addition" & vbCrLf & _
                            Space(20) & " U- For Updation" & vbCrLf & _
                            Space(20) & " D- For Deletion" & vbCrLf & vbCrLf & _
                            Space(10) & "3." & Space(1) & "If Updation is selected, then the income details to particular UIN filed in the original" & vbCrLf & _
                            Space(14) & "statement shall be substituted with the details filed for that UIN in the correction " & vbCrLf & _
                            Space(14) & "statement." & vbCrLf & vbCrLf & _
                            Space(10) & "4." & Space(1) & "If a particular record is Deleted in Basic details, then such record cannot be added/" & vbCrLf & _
                            Space(14) & "updated futher."
                            ' Dialog2 is given the MDI form and shown modally, owned by this form.
                            Dialog2.fTab = fTab
                            Dialog2.ShowDialog(Me)
                        Else
                            IsRevised15GH = False
                            Dialog2.TextBox1.Multiline = True
                            Dialog2.TextBox2.Visible = True
                            Dialog2.LinkLabel1.Visible = True

                            Dialog2.TextBox1.Text = Space(25) & "Steps for making Correction Statement/Revise Return" & vbNewLine & vbNewLine &
                            "Step-1 : First download .TDS file from www.tdscpc.gov.in" & vbNewLine & vbNewLine &
                            "{Note:  You have to register your TAN on www.tdscpc.gov.in for downloading .TDS file and  " & Space(18) &
                            "then within 24 hours you will get the user id and password to have an access of the  " &
                            Space(17) & "website from where you will be able to request for the consolidated file or .tds file.}" & vbNewLine & vbNewLine &
                            "Step-2 : Import .tds file through IMPORT MANAGEMENT " & vbNewLine & vbNewLine &
                            "Step-3 : Select type of correction -" & vbNewLine &
                            Space(18) & "For  correction in deductor, select-C1" & vbNewLine &
                            Space(18) & "For correction in challan, select-C2 " & vbNewLine &
                            Space(18) & "For correction in deductee, select-C3 " & vbNewLine &
                            Space(18) & "For correction in salary details, select-C4" & vbNewLine &
                            Space(18) & "For PAN Update, select-C5" & vbNewLine &
                            Space(18) & "For addition of challan in correction statement:C9 (Only for Central and State" & vbNewLine &
                            Space(18) & "Government for statements pertaining up to F.Y. 2012-13)" & vbNewLine &
                            Space(18) & "For cancellation of your return, select-Y" & vbNewLine & vbNewLine &
                            "Step-4 : Make required changes on selected form." & vbNewLine & vbNewLine & "Step-5 : Save and click on generate return and your revised return will get generated."
                            ' The link caption is set here, and the link and second text box are
                            ' visible only on this path.
                            Dialog2.fTab = fTab
                            Dialog2.LinkLabel1.Text = "Login Link"
                            ' After the dialog closes, ChkRdb reapplies the revised or regular
                            ' layout and the filing version is recomputed with the same rules used
                            ' at the start of the click.
                            If isCheckedBoxSelected = False Then
                                Dialog2.ShowDialog(Me)
                                isCheckedBoxSelected = True ' checked box true because once yes button click then dailog box 2 should not be opened again if anyone select regular from another revised form.
                                ChkRdb()

                                If rdbRegular.Checked = True Then
                                    FillingVersion = "3.4"
                                    VersionRevised = "3.4"
                                ElseIf rdbRevised.Checked = True Then
                                    If Rdb126.Checked = True Then
                                        FillingVersion = "2.132"
                                        VersionRevised = "2.132"
                                    ElseIf rdb128.Checked = True Then
                                        FillingVersion = "3.4"
                                        VersionRevised = "3.4"
                                    End If
                                End If
                            End If
                            ' Reset so the next OK click shows the dialog again.
                            isCheckedBoxSelected = False
                        End If
                    End If
                    'Changes end

                    If rdbRevised.Checked = True And RadioButtonForm15GH.Checked = True Then

                        IsRevised15GH = True

                        If gCurrentFinyear >= 2026 Then
                            FrmRegular.lblFinYearValue.Text = "Tax Year(" & fTab.CmbFinYear.Text & ")"
                        Else
                            FrmRegular.lblFinYearValue.Text = "FY(" & fTab.CmbFinYear.Text & ")"
                        End If
                        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
                        FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter
                        FrmRegular.fTab = fTab

                        If RadioButtonForm15GH.Checked = True Then
                            sClientForm = "15GH"
                            My.Settings.GsFormCode = 4
                        End If

                        fTab.Visible = False
                        fTab.MaximizeBox = True
                        FrmRegular.Show()
                        Me.Close()

                        FrmRegular.Focus()
                    Else
                        IsRevised15GH = False
                    End If
                Catch ex As Exception
                    getErrorMsg()
                End Try

            End If

            ClientFile = ""
            ' The TAN query is built by ReturnQueryStr and run. The .csi file named after that TAN
            ' in the startup folder is deleted, and any failure to delete is ignored.
            stan = ReturnQueryStr("TAN", My.Settings.gCurrentOrgID, "", "", "", "", False, "")
            stancode = GetScalarValue(stan)

            If System.IO.File.Exists(String.Format("{0}\{1}.csi", Application.StartupPath.ToString(), stancode)) Then
                Try
                    System.IO.File.Delete(String.Format("{0}\{1}.csi", Application.StartupPath.ToString(), stancode))
                Catch ex As Exception
                End Try
            End If
        Finally


        End Try
    End Sub
    ''' <summary>
    ''' Turns the correction checkboxes into shared flags: "U" for ticked, "Z" for not ticked and
    ''' "Y" for cancellation. Later steps override earlier ones. With only Deductee ticked,
    ''' Deducteeflag and Challanflag become "U" and Challanflag_C3 becomes False. Ticking Add
    ''' Challan sets Challanflag to "A" whatever came before.
    ''' </summary>
    Private Sub setFalgValue()
        If (Me.CheckBoxOptionDeductor.Checked = True) Then
            Orgflag = "U"
        Else
            Orgflag = "Z"

        End If

        If (Me.CheckBoxOptionChallan.Checked = True) Then
            Challanflag = "U"
        Else
            Challanflag = "Z"

        End If

        ' A deductee correction forces the challan flag to "U". Challanflag_C3 records whether
        ' challan was ticked as well.
        If (Me.CheckBoxOptionDedutee.Checked = True) Then
            Deducteeflag = "U"
            Challanflag = "U"
            If CheckBoxOptionChallan.Checked Then
                Challanflag_C3 = True

            Else
                Challanflag_C3 = False
            End If
        Else
            Deducteeflag = "Z"

        End If


        If (Me.CheckBoxOptionAddChallan.Checked = True) Then
            Challanflag = "A"
            AdditionOfChallan = "A"
        Else
            AdditionOfChallan = "Z"

        End If

        If (Me.CheckBoxOptionPAN.Checked = True) Then
            PANflag = "U"

        Else
            PANflag = "Z"
        End If

        If (Me.CheckBoxOptionSalary.Checked = True) Then
            SalaryFlag = "U"

        Else
            SalaryFlag = "Z"
        End If

        If (Me.CheckBoxOptionCancel.Checked = True) Then
            CancelFlag = "Y"

        Else
            CancelFlag = "Z"

        End If

    End Sub

    ''' <summary>
    ''' Has an empty body, so the call in the revised branch does nothing.
    ''' </summary>
    Private Sub TopMenuSettings()

    End Sub


    ''' <summary>
    ''' Switching one radio unchecks the other, so ChkRdb can run from both handlers for a single
    ''' click.
    ''' </summary>
    Private Sub rdbRevised_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbRevised.CheckedChanged
        ChkRdb()
    End Sub

    ''' <summary>
    ''' The re-import option is hidden and cleared on every switch, and MarkedRevised shows it
    ''' again. The global flag tells other forms that revised mode was chosen.
    ''' </summary>
    Private Sub ChkRdb()
        chkReImportConso.Visible = False
        chkReImportConso.Checked = False
        If rdbRevised.Checked = True Then
            MarkedRevised()
            GlobalRevisedFunction.bCheckRevisedButtonClick = True

        ElseIf rdbRegular.Checked = True Then
            GlobalRevisedFunction.bCheckRevisedButtonClick = False
            MarkedRegular()

        End If
    End Sub

    ''' <summary>
    ''' Shows the same panels and height as regular mode, plus the re-import option. The version
    ''' radios stay hidden but one is still checked by year: Rdb126 before 2010 and rdb128 from 2010
    ''' on. btnOK_Click reads that choice.
    ''' </summary>
    Private Sub MarkedRevised()
        chkReImportConso.Visible = True
        PanelCSI.Visible = True
        llRevisedReturnHelp.Visible = False
        PanelOption.Visible = False
        PanelForm.Visible = True
        Me.Height = 221
        Rdb126.Visible = False
        rdb128.Visible = False

        Rdb126.Text = "Version 2.130"
        rdb128.Text = "Version 3.2"
        If gCurrentFinyear < 2010 Then Rdb126.Checked = True Else rdb128.Checked = True

    End Sub

    ''' <summary>
    ''' Regular layout. The re-import option stays as ChkRdb left it, and the version radios keep
    ''' whatever checked state they had.
    ''' </summary>
    Private Sub MarkedRegular()

        PanelCSI.Visible = True

        PanelOption.Visible = False
        Me.Height = 221
        Rdb126.Visible = False
        rdb128.Visible = False
        PanelForm.Visible = True
        llRevisedReturnHelp.Visible = False
    End Sub

    Private Sub rdbRegular_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbRegular.CheckedChanged
        ChkRdb()
    End Sub

    ''' <summary>
    ''' Salary correction is offered only for 24Q. For any other form it is unticked and disabled.
    ''' </summary>
    Private Sub RadioButtonForm24Q_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonForm24Q.CheckedChanged
        If Me.RadioButtonForm24Q.Checked = True Then
            Me.CheckBoxOptionSalary.Enabled = True
        Else
            Me.CheckBoxOptionSalary.Checked = False
            Me.CheckBoxOptionSalary.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Salary, PAN, Add Challan and Cancellation each exclude every other option. The match is on
    ''' the caption text, so a changed caption silently stops the clearing. Unticking raises this
    ''' handler again, but an unchecked sender does nothing, so there is no loop.
    ''' </summary>
    Private Sub CheckBoxOptionPAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOptionSalary.ToggleStateChanged, CheckBoxOptionPAN.ToggleStateChanged, CheckBoxOptionCancel.ToggleStateChanged, CheckBoxOptionAddChallan.ToggleStateChanged
        Try
            Dim mycheckBox As RadCheckBox = CType(sender, RadCheckBox)

            If mycheckBox.Checked = True Then
                Select Case mycheckBox.Text
                    Case "Correction in Salary Detail"
                        Me.CheckBoxOptionPAN.Checked = False
                        Me.CheckBoxOptionAddChallan.Checked = False
                        Me.CheckBoxOptionCancel.Checked = False
                        Me.CheckBoxOptionDeductor.Checked = False
                        Me.CheckBoxOptionChallan.Checked = False
                        Me.CheckBoxOptionDedutee.Checked = False

                    Case "PAN Update"
                        Me.CheckBoxOptionAddChallan.Checked = False
                        Me.CheckBoxOptionCancel.Checked = False
                        Me.CheckBoxOptionSalary.Checked = False
                        Me.CheckBoxOptionDeductor.Checked = False
                        Me.CheckBoxOptionChallan.Checked = False
                        Me.CheckBoxOptionDedutee.Checked = False
                    Case "Addition of Challan"
                        Me.CheckBoxOptionPAN.Checked = False
                        Me.CheckBoxOptionCancel.Checked = False
                        Me.CheckBoxOptionSalary.Checked = False
                        Me.CheckBoxOptionDeductor.Checked = False
                        Me.CheckBoxOptionChallan.Checked = False
                        Me.CheckBoxOptionDedutee.Checked = False

                    Case "Cancellation of Statement"
                        Me.CheckBoxOptionPAN.Checked = False
                        Me.CheckBoxOptionAddChallan.Checked = False
                        Me.CheckBoxOptionSalary.Checked = False
                        Me.CheckBoxOptionDeductor.Checked = False
                        Me.CheckBoxOptionChallan.Checked = False
                        Me.CheckBoxOptionDedutee.Checked = False

                End Select
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Deductor, Challan and Deductee may be combined with each other, but ticking any of them
    ''' clears the four exclusive options.
    ''' </summary>
    Private Sub CheckBoxOptionDeductor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOptionChallan.ToggleStateChanged, CheckBoxOptionDeductor.ToggleStateChanged, CheckBoxOptionDedutee.ToggleStateChanged
        Try
            Dim mycheckBox As RadCheckBox = CType(sender, RadCheckBox)
            If mycheckBox.Checked = True Then
                Me.CheckBoxOptionPAN.Checked = False
                Me.CheckBoxOptionAddChallan.Checked = False
                Me.CheckBoxOptionCancel.Checked = False
                Me.CheckBoxOptionSalary.Checked = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub BtnCancel_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.LostFocus
        ' Moves focus back to the quarter list when Cancel loses focus.
        CmbQuarter.Focus()
    End Sub


    ''' <summary>
    ''' Ticking leaves the date controls as they are, and unticking hides the range labels and
    ''' pickers. ChkAutoCsi_CheckStateChanged handles the same event in the same way.
    ''' </summary>
    Private Sub ChkAutoCsi_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutoCsi.ToggleStateChanged
        If (ChkAutoCsi.Checked = True) Then
        Else
            Label3.Visible = False
            Label4.Visible = False
            DateTimePickerFrom.Visible = False
            DateTimePickerTo.Visible = False
            Label6.Visible = False
        End If
    End Sub

    Friend Sub CmbQuarter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbQuarter.SelectedIndexChanged
        ' Marks the change as a quarter choice, so getDateTimeValue uses the fixed bounds rather
        ' than the saved range.
        IndexChanged = True
        getDateTimeValue()

    End Sub
    Private Sub llRevisedReturnHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llRevisedReturnHelp.LinkClicked
        Dim myfile As String
        ' Opens the help file through its shell file association. No exception is caught here.
        myfile = My.Application.Info.DirectoryPath & "\RevisedHelp.chm"

        System.Diagnostics.Process.Start(myfile)
    End Sub

    ''' <summary>
    ''' Each correction-type link opens a PDF from the TDSManual folder under the application
    ''' folder. If Process.Start throws, for example when there is no viewer or no file, a message
    ''' is shown instead.
    ''' </summary>
    Private Sub C1help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles C1help.LinkClicked
        Try
            Dim str As String = My.Application.Info.DirectoryPath & "\TDSManual\C1.pdf"
            Try
                System.Diagnostics.Process.Start(str)
            Catch ex As Exception
                ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, , MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        Catch ex As Exception
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Same pattern as C1, for the challan-correction manual.
    ''' </summary>
    Private Sub C2HELP_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles C2HELP.LinkClicked
        Try
            Dim str As String = My.Application.Info.DirectoryPath & "\TDSManual\C2.pdf"
            Try
                System.Diagnostics.Process.Start(str)
            Catch ex As Exception
                ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, , MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        Catch ex As Exception
        Finally
        End Try
    End Sub

    Private Sub C3help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles C3help.LinkClicked
        Try
            Dim str As String = My.Application.Info.DirectoryPath & "\TDSManual\C3.pdf"
            Try

                System.Diagnostics.Process.Start(str)
            Catch ex As Exception
                ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, , MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        Catch ex As Exception
        Finally
        End Try
    End Sub

    Private Sub C4help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles C4help.LinkClicked
        Try
            Dim str As String = My.Application.Info.DirectoryPath & "\TDSManual\C4.pdf"
            Try

                System.Diagnostics.Process.Start(str)
            Catch ex As Exception
                ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, , MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        Catch ex As Exception
        Finally
        End Try
    End Sub


    Private Sub c5help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles c5help.LinkClicked
        Try
            Dim str As String = My.Application.Info.DirectoryPath & "\TDSManual\C5.pdf"
            Try
                System.Diagnostics.Process.Start(str)
            Catch ex As Exception
                ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, , MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        Catch ex As Exception
        Finally
        End Try
    End Sub

    Private Sub c9help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles c9help.LinkClicked
        Try
            Dim str As String = My.Application.Info.DirectoryPath & "\TDSManual\C9.pdf"
            Try

                System.Diagnostics.Process.Start(str)
            Catch ex As Exception
                ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, , MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        Catch ex As Exception
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern, for the cancellation manual.
    ''' </summary>
    Private Sub yhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles yhelp.LinkClicked
        Try
            Dim str As String = My.Application.Info.DirectoryPath & "\TDSManual\Y.pdf"

            Try
                System.Diagnostics.Process.Start(str)
            Catch ex As Exception
                ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, , MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        Catch ex As Exception
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Load also calls this directly to set the date controls' visibility before the saved setting
    ''' is applied.
    ''' </summary>
    Private Sub ChkAutoCsi_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAutoCsi.ToggleStateChanged
        If (ChkAutoCsi.Checked = True) Then
        Else
            Label3.Visible = False
            Label4.Visible = False
            DateTimePickerFrom.Visible = False
            DateTimePickerTo.Visible = False
            Label6.Visible = False
        End If
    End Sub

    Private Sub CmbQuarter_SelectedIndexChanging(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CmbQuarter.SelectedIndexChanging
        ' Unregistered users may keep only the first quarter. Any other position is cancelled and
        ' the demo dialog is shown, and this applies to the saved quarter restored in Load as
        ' well.
        If (bRegisteredUser = False And e.Position <> 0) Then
            e.Cancel = True
            Dim f As New frmDemo()
            f.ShowDialog(Me)
        Else
        End If
    End Sub

    Private Sub CmbQuarter_Validated(sender As Object, e As EventArgs) Handles CmbQuarter.Validated
        ' Recomputes the form code and revised quarter whenever focus leaves the quarter list.
        StrCmbFormCode = SelectFormCode(Me)
        RevisedQtr = GlobalRevisedFunction.Selectquarter()
    End Sub
    Public Sub New()
        InitializeComponent()

        ' Reading Handle creates the window early. Adding WS_EX_COMPOSITED makes Windows paint the
        ' form and its children in one double-buffered pass, which reduces flicker when panels are
        ' shown or hidden.
        Dim wl_e As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        wl_e = wl_e Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, wl_e)
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub RadioButtonForm15GH_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonForm15GH.CheckedChanged
    End Sub


    Private Sub ReturnType_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Enter acts as OK and Escape acts as Cancel, through the buttons' own click handlers.
        If e.KeyCode = Keys.Return Then btnOK.PerformClick() Else If e.KeyCode = Keys.Escape Then BtnCancel.PerformClick()
    End Sub

    Public Shared Sub chkReImportConso_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReImportConso.CheckedChanged
        ' Ticking the re-import option shows a warning that data will be overwritten. Unticking,
        ' including the clear done by ChkRdb, shows nothing.
        If chkReImportConso.Checked Then
            Dim sMsg As String = "This will overwrite your existing data."
            ShowMessage(sMsg, MessageBoxButtons.OK, sProdName, , MessageBoxDefaultButton.Button1)
        End If
    End Sub
End Class
