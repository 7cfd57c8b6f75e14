' Helpers used by the return-filing screens. They disable input controls on a tab page, turn
' radio-button choices and quarter numbers into form codes and month lists, look up PickCode group
' 4 rows by text, code or order, and delete a quarter's stored return data. Every database routine
' builds SQL text by concatenation, doubling single quotes in string arguments, and passes it to
' ClsDLDataManager. The clean-up and section-code routines collect several statements and hand the
' whole list to one executeTransaction call. Option Compare Text makes string = comparisons in
' this file case-insensitive, so a form code of "24q" still matches "24Q".
Option Compare Text
Option Explicit On
Imports DataAccessLayer
Imports GenerateSelectionQuary
Imports Telerik.WinControls.UI
Imports GenricClass
Imports LicenseModule

Partial Module GlobalRevisedFunction

    ''' <summary>
    ''' Disables RadTextBox, RadDropDownList and RadCheckBox controls that sit directly on the page,
    ''' or two panel levels down inside a Panel that is itself inside a Panel. A panel's own
    ''' non-panel children are neither matched nor disabled, and other control types are left
    ''' unchanged. The page and panels themselves stay enabled.
    ''' </summary>
    Public Sub DisableTabcontrol(ByVal cr As Telerik.WinControls.UI.RadPageViewPage)
        For Each c As Control In cr.Controls

            If TypeOf c Is RadTextBox Then
                c.Enabled = False
            End If
            If TypeOf c Is RadDropDownList Then
                c.Enabled = False
            End If
            If TypeOf c Is RadCheckBox Then
                c.Enabled = False
            End If
            If TypeOf c Is Panel Then
                For Each m As Control In DirectCast(c, Panel).Controls
                    If TypeOf m Is Panel Then
                        For Each l As Control In DirectCast(m, Panel).Controls
                            If TypeOf l Is RadTextBox Then
                                l.Enabled = False
                            End If
                            If TypeOf l Is RadDropDownList Then
                                l.Enabled = False
                            End If
                            If TypeOf l Is RadCheckBox Then
                                l.Enabled = False
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same walk as the RadPageViewPage overload, applied to a WinForms TabPage, so both tab styles
    ''' are locked the same way.
    ''' </summary>
    Public Sub DisableTabcontrol(ByVal cr As TabPage)
        For Each c As Control In cr.Controls

            If TypeOf c Is RadTextBox Then
                c.Enabled = False
            End If
            If TypeOf c Is RadDropDownList Then
                c.Enabled = False
            End If
            If TypeOf c Is RadCheckBox Then
                c.Enabled = False
            End If
            If TypeOf c Is Panel Then
                For Each m As Control In DirectCast(c, Panel).Controls
                    If TypeOf m Is Panel Then
                        For Each l As Control In DirectCast(m, Panel).Controls
                            If TypeOf l Is RadTextBox Then
                                l.Enabled = False
                            End If
                            If TypeOf l Is RadDropDownList Then
                                l.Enabled = False
                            End If
                            If TypeOf l Is RadCheckBox Then
                                l.Enabled = False
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one to the stored GQuarter setting, so a stored 0 gives 1 and a stored 3 gives 4. The
    ''' setting is only read here, never changed.
    ''' </summary>
    Public Function Selectquarter() As Integer
        Dim value As Integer
        value = My.Settings.GQuarter + 1
        Return value
    End Function

    Public Function FormatDate_ddmmyyyy(ByVal dDate As DateTime) As String

        Return Format(dDate, "dd/MM/yyyy")

    End Function

    ''' <summary>
    ''' Each radio button is tested in turn and a later match overwrites an earlier one, so the last
    ''' checked button in this order decides the result. If none is checked, the function returns an
    ''' empty string.
    ''' </summary>
    Public Function SelectFormCode(ByRef rType As ReturnType) As String
        Dim frmcode As String = ""
        If rType.RadioButtonForm24Q.Checked = True Then
            frmcode = "24Q"
        End If
        If rType.RadioButtonForm26Q.Checked = True Then
            frmcode = "26Q"
        End If
        If rType.RadioButtonForm27Q.Checked = True Then
            frmcode = "27Q"
        End If
        If rType.RadioButtonForm27EQ.Checked = True Then
            frmcode = "27EQ"
        End If
        If rType.RadioButtonForm15GH.Checked = True Then
            frmcode = "15GH"
        End If
        Return frmcode
    End Function

    ''' <summary>
    ''' Builds a SQL IN-list of month numbers for a quarter. Quarter 1 maps to April–June "(4,5,6)"
    ''' and quarter 4 wraps to January–March "(1,2,3)". Any other value falls through the Select and
    ''' returns an empty string, which would leave an IN clause with no list.
    ''' </summary>
    Public Function GetQtrMonth(ByVal qtr As Integer) As String
        Dim fst As String = ""
        Select Case qtr
            Case 4
                fst = "(1,2,3)"
            Case 1
                fst = "(4,5,6)"
            Case 2
                fst = "(7,8,9)"
            Case 3
                fst = "(10,11,12)"
        End Select
        Return fst
    End Function

    ''' <summary>
    ''' Writes the same section code to every row with this challan id in both the revised and the
    ''' regular transaction tables, with both updates batched into one executeTransaction call.
    ''' </summary>
    Public Sub SetSectionCodeRevised(ByVal sectioncode As String, ByVal challanid As String)
        Try
            Dim Qry As String = ""
            Dim str As New ArrayList
            sectioncode = Replace(sectioncode, "'", "''")
            challanid = Replace(challanid, "'", "''")
            Qry = "update deducteetransactionsRevised set sectioncode = '" & sectioncode & "' where challanid = '" & challanid & "'"
            str.Add(Qry)

            Qry = "update deducteetransactions set sectioncode = '" & sectioncode & "' where challanid = '" & challanid & "'"
            str.Add(Qry)
            ClsDLDataManager.executeTransaction(str)
        Catch ex As Exception
            ' Failures are only logged, and nothing is returned or rethrown, so the caller cannot
            ' tell whether the update happened.
            Clslogger.LogInfo(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the combo for organisation types A, D, E, G, H, L and N and hides it for all others.
    ''' ToUpper is called on Orgtype, so a Nothing value raises a NullReferenceException rather than
    ''' hiding the combo.
    ''' </summary>
    Public Sub SetMinistryComboForOrgType(ByVal Orgtype As String, ByVal Objcmb As RadDropDownList)
        Select Case Orgtype.ToUpper

            Case Is = "A", "D", "E", "G", "H", "L"

                Objcmb.Visible = True

            Case Is = "N"

                Objcmb.Visible = True

            Case Else

                Objcmb.Visible = False

        End Select

    End Sub

    ''' <summary>
    ''' Reads the Text of the PickCode row in group 4 whose SysCode equals SysCode.
    ''' </summary>
    Public Function GetStateName(ByVal SysCode As Integer) As String
        Dim Qry As String
        Dim Str As String
        ' SysCode is an Integer, so it is concatenated without quotes or escaping.
        Qry = "Select Text from PickCode where Pickcode=4 and SysCode=" & SysCode & " "

        Str = ClsDLDataManager.GetScalarValue(Qry)
        Return Str
    End Function

    ''' <summary>
    ''' Turns a zero-based combo index into the one-based Order1 value and returns that Order1 as
    ''' read back from PickCode. For example, index 2 queries Order1=3 and returns 3 when that row
    ''' exists. An index of -1 (no selection) is treated as 0, so it looks up Order1=1.
    ''' </summary>
    Public Function GetStateSyscode(ByVal CmbIndex As Integer) As Integer
        Dim Qry As String
        Dim intValue As Integer

        If CmbIndex = -1 Then
            CmbIndex = 0
        End If
        Qry = "Select Order1 from PickCode where Pickcode=4 and Order1=" & CmbIndex + 1 & " "

        intValue = ClsDLDataManager.GetScalarValue(Qry)
        Return intValue
    End Function

    ''' <summary>
    ''' An empty name leaves through Exit Function, so the caller gets the Integer default 0 without
    ''' any query being run.
    ''' </summary>
    Public Function GetStateSyscode(ByVal StateName As String) As Integer
        If StateName = "" Then Exit Function

        ' This one spelling is rewritten to the form used in the Text comparison. Because of
        ' Option Compare Text, the test matches regardless of letter case.
        If StateName = "CHATTISHGARH" Then StateName = "CHHATISHGARH"

        Dim Qry As String
        Dim intValue As Integer
        StateName = Replace(StateName, "'", "''")
        Qry = "Select SysCode from PickCode where Pickcode=4 and Text='" & StateName & "' "

        intValue = ClsDLDataManager.GetScalarValue(Qry)
        Return intValue
    End Function

    ''' <summary>
    ''' Deletes everything stored for one organisation, quarter, finyear and form code, in both the
    ''' revised and the regular tables, and resets RecordFlag to 'O' on the organisation's master
    ''' rows. All statements go to one executeTransaction call, and the function returns True only
    ''' when that call does. Which regular tables are used (the 2013 variants or the older ones)
    ''' depends on the global gCurrentFinyear, not on the finyear argument.
    ''' </summary>
    Public Function CleanTDSFileDatabase(ByVal orgid As String, ByVal qtr As Integer, ByVal finyear As Integer, ByVal formcode As String, ByVal tan As String, ByVal orgfiledate As Date) As Boolean

        Dim str As New ArrayList
        Dim strQuery As String
        Dim sqty As String = ""

        orgid = Replace(orgid, "'", "''")
        formcode = Replace(formcode, "'", "''")
        tan = Replace(tan, "'", "''")

        ' The quarter number gives the text form stored in TDSRevisedDataFile.Quarter and tested
        ' below. For example, qtr 4 gives "Q4".
        sqty = "Q" & qtr

        ' Child transaction rows are found through challan ids in HeadEntryTaxDepositRevised. This
        ' statement must therefore be queued before that header table is emptied further down, or
        ' the subquery would match nothing and the rows would stay.
        strQuery = "delete from deducteetransactionsRevised where orgid='" & orgid & "' and Challanid in (Select challanid from HeadEntryTaxDepositRevised where orgid='" & orgid & "' and finyear=" & finyear & " and  formcode='" & formcode & "' and ch_qtr = " & qtr & ") and finyear=" & finyear & " and formcode='" & formcode & "'"
        str.Add(strQuery)
        strQuery = "delete from deducteeMasterRevised where orgid='" & orgid & "' and Quarter=" & qtr & " "
        str.Add(strQuery)
        strQuery = "delete from OrgAuthorisedPersonsRevised where orgid='" & orgid & "' and Quarter=" & qtr & " and finyear=" & finyear & " "
        str.Add(strQuery)
        strQuery = "delete from OrgTDSDetailRevised where orgid='" & orgid & "' and Quarter=" & qtr & " and finyear=" & finyear & " "
        str.Add(strQuery)
        strQuery = "delete from OrganizationMasterRevised where orgid='" & orgid & "' and Quarter=" & qtr & " and finyear=" & finyear & " "
        str.Add(strQuery)
        ' Salary-detail tables are cleared only for form 24Q in quarter 4. Each child table is
        ' deleted before EmployeesalaryDetailsRevised because the child deletes select their
        ' salaryid values from it.
        If formcode = "24Q" And sqty = "Q4" Then
            strQuery = "delete from EmployeeChapVIADetailsRevised where orgid='" & orgid & "' and salaryid in (Select salaryid  from EmployeesalaryDetailsRevised where orgid='" & orgid & "' and finyear=" & finyear & ") "
            str.Add(strQuery)
            strQuery = "delete from EmployeeHousePropertyLenderPANRevised where orgid='" & orgid & "' and finyear=" & finyear & " and salaryid in (Select salaryid  from EmployeesalaryDetailsRevised where orgid='" & orgid & "' and finyear=" & finyear & ") "
            str.Add(strQuery)
            strQuery = "delete from EmployeeHRAWithLandLordPANRevised where orgid='" & orgid & "' and finyear=" & finyear & " and salaryid in (Select salaryid  from EmployeesalaryDetailsRevised where orgid='" & orgid & "' and finyear=" & finyear & ") "
            str.Add(strQuery)
            strQuery = "delete from EmployeeSuperAnnuationAdditionalRevised where orgid='" & orgid & "' and finyear=" & finyear & " and salaryid in (Select salaryid  from EmployeesalaryDetailsRevised where orgid='" & orgid & "' and finyear=" & finyear & ") "
            str.Add(strQuery)
            strQuery = "delete from EmployeesalaryDetailsRevised where orgid='" & orgid & "' and finyear=" & finyear & " "
            str.Add(strQuery)
            strQuery = "delete from EmployeeAllowancesRevised where orgid='" & orgid & "' and finyear=" & finyear & " "
            str.Add(strQuery)
            strQuery = "delete from EmployeePensionDetailsRevised where orgid='" & orgid & "' and finyear=" & finyear & " "
            str.Add(strQuery)
        End If
        'change challan serialno tables
        strQuery = "delete from ChallanSerialRevised where Challnid in (Select challanid from HeadEntryTaxDepositRevised where orgid='" & orgid & "' and finyear=" & finyear & " and  formcode='" & formcode & "' and ch_qtr = " & qtr & ") "
        str.Add(strQuery)
        strQuery = "delete from ChallanTranSerialRevised where Challanid in (Select challanid from HeadEntryTaxDepositRevised where orgid='" & orgid & "' and finyear=" & finyear & " and  formcode='" & formcode & "' and ch_qtr = " & qtr & ") "
        str.Add(strQuery)
        strQuery = "delete from HeadEntryTaxDepositRevised where orgid='" & orgid & "' and finyear=" & finyear & " and formcode='" & formcode & "' and ch_qtr = " & qtr & ""
        str.Add(strQuery)

        ' Only the data-file row with this TAN and original filing date is removed. The date is
        ' sent as yyyy-MM-dd text and parsed with CONVERT style 120, so the local date format does
        ' not matter.
        strQuery = "delete from TDSRevisedDataFile where Orgid='" & orgid & "' and FinYear =" & finyear & " and Quarter = '" & sqty & "' and FormCode='" & formcode & "' " _
                      & "and TanNo='" & tan & "' and orgdate=CONVERT(datetime, '" & Format(orgfiledate, "yyyy-MM-dd") & "', 120) "
        str.Add(strQuery)


        ' These resets cover every row of the organisation, with no quarter or finyear filter. On
        ' deducteeMaster they also blank PanupdateFlag and DNameFlag.
        strQuery = "update deducteeMaster Set RecordFlag='O' , PanupdateFlag='', DNameFlag='' where orgid='" & orgid & "'"
        str.Add(strQuery)
        strQuery = "update OrgTDSDetail set RecordFlag='O' where orgid='" & orgid & "'"
        str.Add(strQuery)
        strQuery = "update OrgAuthorisedPersons set RecordFlag='O' where orgid='" & orgid & "'"
        str.Add(strQuery)
        strQuery = "update OrganizationMaster set RecordFlag='O' where orgid='" & orgid & "'"
        str.Add(strQuery)
        ' From here the regular tables are cleared in the same child-before-header order as the
        ' revised ones. When gCurrentFinyear is 2013 or later, the challan ids come from
        ' HeadEntryTaxDeposit2013; otherwise they come from HeadEntryTaxDeposit.
        If gCurrentFinyear >= 2013 Then
            strQuery = "delete from deducteetransactions2013 where orgid='" & orgid & "' and Challanid in (Select challanid from HeadEntryTaxDeposit2013 where orgid='" & orgid & "' and finyear=" & finyear & " and  formcode='" & formcode & "' and ch_qtr = " & qtr & ") and finyear=" & finyear & " and formcode='" & formcode & "'"
        Else
            strQuery = "delete from deducteetransactions where orgid='" & orgid & "' and Challanid in (Select challanid from HeadEntryTaxDeposit where orgid='" & orgid & "' and finyear=" & finyear & " and  formcode='" & formcode & "' and ch_qtr = " & qtr & ") and finyear=" & finyear & " and formcode='" & formcode & "'"
        End If
        str.Add(strQuery)

        'Delete tables for non revised
        If gCurrentFinyear >= 2013 Then
            strQuery = "delete from ChallanSerial where Challnid in (Select challanid from HeadEntryTaxDeposit2013 where orgid='" & orgid & "' and finyear=" & finyear & " and  formcode='" & formcode & "' and ch_qtr = " & qtr & ") "
        Else
            strQuery = "delete from ChallanSerial where Challnid in (Select challanid from HeadEntryTaxDeposit where orgid='" & orgid & "' and finyear=" & finyear & " and  formcode='" & formcode & "' and ch_qtr = " & qtr & ") "

        End If
        str.Add(strQuery)
        'change challan serialno tables
        If gCurrentFinyear >= 2013 Then
            strQuery = "delete from ChallanTranSerial where Challanid in (Select challanid from HeadEntryTaxDeposit2013 where orgid='" & orgid & "' and finyear=" & finyear & " and  formcode='" & formcode & "' and ch_qtr = " & qtr & ") "
        Else
            strQuery = "delete from ChallanTranSerial where Challanid in (Select challanid from HeadEntryTaxDeposit where orgid='" & orgid & "' and finyear=" & finyear & " and  formcode='" & formcode & "' and ch_qtr = " & qtr & ") "

        End If
        str.Add(strQuery)
        If gCurrentFinyear >= 2013 Then
            strQuery = "delete from HeadEntryTaxDeposit2013 where orgid='" & orgid & "' and finyear=" & finyear & " and formcode='" & formcode & "' and ch_qtr = " & qtr & ""
        Else
            strQuery = "delete from HeadEntryTaxDeposit where orgid='" & orgid & "' and finyear=" & finyear & " and formcode='" & formcode & "' and ch_qtr = " & qtr & ""
        End If
        str.Add(strQuery)

        ' This mirrors the revised 24Q quarter 4 salary clean-up on the regular tables, again
        ' deleting salaryid-linked rows before EmployeesalaryDetails.
        If formcode = "24Q" And sqty = "Q4" Then
            strQuery = "delete from EmployeeChapVIADetails where orgid='" & orgid & "' and salaryid in (Select salaryid  from EmployeesalaryDetails where orgid='" & orgid & "' and finyear=" & finyear & ") "
            str.Add(strQuery)
            strQuery = "delete from EmployeeHousePropertyLenderPAN where orgid='" & orgid & "' and finyear=" & finyear & " and salaryid in (Select salaryid  from EmployeesalaryDetails where orgid='" & orgid & "' and finyear=" & finyear & ") "
            str.Add(strQuery)
            strQuery = "delete from EmployeeHRAWithLandLordPAN where orgid='" & orgid & "' and finyear=" & finyear & " and salaryid in (Select salaryid  from EmployeesalaryDetails where orgid='" & orgid & "' and finyear=" & finyear & ") "
            str.Add(strQuery)
            strQuery = "delete from EmployeeSuperAnnuationAdditional where orgid='" & orgid & "' and finyear=" & finyear & " and salaryid in (Select salaryid  from EmployeesalaryDetails where orgid='" & orgid & "' and finyear=" & finyear & ") "
            str.Add(strQuery)
            strQuery = "delete from EmployeesalaryDetails where orgid='" & orgid & "' and finyear=" & finyear & " "
            str.Add(strQuery)
            strQuery = "delete from EmployeePensionDetails where orgid='" & orgid & "' and finyear=" & finyear & " "
            str.Add(strQuery)
            strQuery = "delete from EmployeeAllowances where orgid='" & orgid & "' and finyear=" & finyear & " "
            str.Add(strQuery)
        End If

        If ClsDLDataManager.executeTransaction(str) = True Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Here qtr is a String and is quoted in the SQL, unlike the Integer quarter of
    ''' CleanTDSFileDatabase.
    ''' </summary>
    Public Function Clean15GHFileDatabase(ByVal orgid As String, ByVal qtr As String, ByVal finyear As Integer, ByVal formcode As String) As Boolean

        Dim str As New ArrayList
        Dim strQuery As String
        orgid = Replace(orgid, "'", "''")
        qtr = Replace(qtr, "'", "''")
        formcode = Replace(formcode, "'", "''")
        ' When both the global IsRevised15GH flag and the import file type "Revised" apply, only
        ' the revised tables are cleared. In every other case, both the regular and the revised
        ' tables are cleared for the same org, quarter, finyear and form type.
        If (IsRevised15GH = True And OImp15ghFileType = "Revised") Then
            strQuery = "delete from IncomeDetailsForm15GHRevised where orgid='" & orgid & "' and Quarter='" & qtr & "' and finyear=" & finyear & "  and FormType='" & formcode & "'"
            str.Add(strQuery)
            strQuery = "delete from TableForm15GHRevised where orgid='" & orgid & "' and Quarter='" & qtr & "' and finyear=" & finyear & " and FormType='" & formcode & "'"
            str.Add(strQuery)
        Else
            strQuery = "delete from IncomeDetailsForm15GH where orgid='" & orgid & "' and Quarter='" & qtr & "' and finyear=" & finyear & "  and FormType='" & formcode & "'"
            str.Add(strQuery)
            strQuery = "delete from TableForm15GH where orgid='" & orgid & "' and Quarter='" & qtr & "' and finyear=" & finyear & " and FormType='" & formcode & "'"
            str.Add(strQuery)
            strQuery = "delete from IncomeDetailsForm15GHRevised where orgid='" & orgid & "' and Quarter='" & qtr & "' and finyear=" & finyear & "  and FormType='" & formcode & "'"
            str.Add(strQuery)
            strQuery = "delete from TableForm15GHRevised where orgid='" & orgid & "' and Quarter='" & qtr & "' and finyear=" & finyear & " and FormType='" & formcode & "'"
            str.Add(strQuery)
        End If
        If ClsDLDataManager.executeTransaction(str) = True Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The whole array is passed to executeTransaction as one batch on the first pass of the loop,
    ''' and its result is returned straight away, so the loop body runs at most once. An empty array
    ''' skips the loop and the function returns its default value, False.
    ''' </summary>
    Public Function SaveRevisedDeducteeTransaction(ByVal str() As String) As Boolean
        'Filling Transaction data
        For i As Integer = 0 To str.Length - 1
            If ClsDLDataManager.executeTransaction(str) = True Then
                Return True
            Else
                Return False
            End If
        Next

    End Function

End Module
