' Handles the menu actions of the deductee transaction form: adding or importing transactions,
' adding or importing challans, exporting blank Excel templates, and the field rules tied to the
' deduction reason and section. A challan import reads the chosen workbook through
' ClsDLDataManager and drops its surplus columns. It then numbers the rows on from the highest
' serial already stored for the quarter and passes the table to FrmImportExcelRevised. After that
' dialog closes, null columns in HeadEntryTaxDepositRevised are zero-filled and the challan grid
' is refreshed. Most handlers read the globals gCurrentFinyear, gCurrentFormCode and
' gCurrentQuarter and the setting gCurrentOrgID, so these must be set before the menus are used.
' Option Compare Text makes the = and <> string tests below case-insensitive.
Option Compare Text
Imports System.IO
Imports DataAccessLayer
Imports ValrelixTelerik.TelerikFunction
Imports System.Math
Imports GenricClass.GenericFunction

Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Acts only while btnSave is visible. The checkbox is enabled just for form 27EQ from
    ''' financial year 2020 with reason F or G; lowercase "f" also matches under Option Compare
    ''' Text. In every other case it is unticked as well as disabled, so a tick left from an earlier
    ''' reason is not kept.
    ''' </summary>
    Private Sub txtReason_TextChanged(sender As Object, e As EventArgs) Handles txtReason.TextChanged
        If btnSave.Visible = True Then
            If gCurrentFormCode = "27EQ" And gCurrentFinyear >= 2020 And (txtReason.Text = "F" Or txtReason.Text = "G") Then
                chkIsTDSliable27EQ.Enabled = True
            Else
                chkIsTDSliable27EQ.Checked = False
                chkIsTDSliable27EQ.Enabled = False
            End If
        End If
    End Sub
    Private Sub AddTranMenu_Click(sender As Object, e As EventArgs) Handles AddTranMenu.Click
        ' iRow is a form-level field, so the row used is whatever the form last stored there.
        AddDeductee(iRow)
        SetDefaultItem(btnaddTransaction, AddTranMenu)
    End Sub

    Private Sub ImpTranMenu_Click(sender As Object, e As EventArgs) Handles ImpTranMenu.Click
        Call ImportsDeducteeRevised()
        SetDefaultItem(btnaddTransaction, ImpTranMenu)
    End Sub

    Private Sub ExpoBlankMenu_Click(sender As Object, e As EventArgs) Handles ExpoBlankMenu.Click
        ' Case Is tests run top-down and the first match wins. 2027 gets the 2026 template, 2025
        ' gets the 2025 one, 2020 with form 27EQ gets "TRANSACTIONSHEET27EQ.xls", and 2012 gets
        ' the plain "TRANSACTIONSHEET.xls".
        Select Case gCurrentFinyear
            Case Is >= 2026
                ExportFile("TRANSACTIONSHEET_2026_" & gCurrentFormCode & ".xls", gCurrentFormCode)
            Case Is >= 2025
                ExportFile("TRANSACTIONSHEET_2025_" & gCurrentFormCode & ".xls", gCurrentFormCode)
            Case Is >= 2013
                ExportFile("TRANSACTIONSHEET" & gCurrentFormCode & ".xls", gCurrentFormCode)
            Case Else
                ExportFile("TRANSACTIONSHEET.xls", gCurrentFormCode)
        End Select
        SetDefaultItem(btnaddTransaction, ExpoBlankMenu)
    End Sub

    ''' <summary>
    ''' Imports challan rows from a user-chosen Deposit workbook. Any exception inside is caught at
    ''' the end, shown through getErrorMsg and logged.
    ''' </summary>
    Private Sub ImportsChallan()
        Try
            Dim GOdialog As New OpenFileDialog
            With GOdialog
                ' Offers both .xls and .xlsx and proposes Deposit.xls as the default name.
                .Filter = "Excel Files(*.xls)|*.xls|(*.xlsx)|*.xlsx"
                .Title = sProdName
                .FileName = "Deposit.xls"
            End With
            If GOdialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' FileName is the full path, so "Deposit" in a folder name also passes.
                ' String.IndexOf is case-sensitive and is not affected by Option Compare Text.
                If GOdialog.FileName.IndexOf("Deposit") >= 1 Then
                    Dim cls As New ClsDLDataManager
                    Dim Qtr As String = ""
                    ' Turns the quarter into its month numbers for the SQL IN list. For example,
                    ' quarter 2 gives "(4,5,6)".
                    Select Case gCurrentQuarter
                        Case 1
                            Qtr = "(1,2,3)"
                        Case 2
                            Qtr = "(4,5,6)"
                        Case 3
                            Qtr = "(7,8,9)"
                        Case 4
                            Qtr = "(10,11,12)"
                    End Select
                    Dim lastSRNo As String = String.Empty
                    Dim DSOrg As New DataSet
                    ' Finds the highest challan serial already stored for this organisation, year,
                    ' form and quarter. Single quotes in the organisation id and form code are
                    ' doubled before being placed in the SQL text.
                    lastSRNo = ClsDLDataManager.GetScalarValue("select max(serialnumber) from ChallanSerialRevised inner join HeadEntryTaxDepositRevised on HeadEntryTaxDepositRevised.challanid = ChallanSerialRevised.ChallnID where HeadEntryTaxDepositRevised.Orgid='" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' and HeadEntryTaxDepositRevised.FinYear = " & gCurrentFinyear & " and HeadEntryTaxDepositRevised.FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "' and challanmonth in " & Qtr)
                    ' From 2013 the workbook is read with the 2013 layout reader; earlier years
                    ' use the older reader.
                    If gCurrentFinyear >= 2013 Then
                        DSOrg = cls.FetchExcelData2013(GOdialog.FileName, "Deposit", gCurrentFinyear, 2013, "")
                    Else
                        DSOrg = cls.FetchExcelData(GOdialog.FileName, "Deposit", gCurrentFinyear, 0)
                    End If
                    If Not IsNothing(DSOrg) Then
                        If DSOrg.Tables.Count > 0 Then
                            If gCurrentFinyear >= 2013 Then
                                ' Removes the sixteen trailing columns F18 to F33 when more than
                                ' 19 columns came back. If any of those names is missing, Remove
                                ' throws and the outer handler ends the import.
                                If DSOrg.Tables(0).Columns.Count > 19 Then
                                    DSOrg.Tables(0).Columns.Remove("F18")
                                    DSOrg.Tables(0).Columns.Remove("F19")
                                    DSOrg.Tables(0).Columns.Remove("F20")
                                    DSOrg.Tables(0).Columns.Remove("F21")
                                    DSOrg.Tables(0).Columns.Remove("F22")
                                    DSOrg.Tables(0).Columns.Remove("F23")
                                    DSOrg.Tables(0).Columns.Remove("F24")
                                    DSOrg.Tables(0).Columns.Remove("F25")
                                    DSOrg.Tables(0).Columns.Remove("F26")
                                    DSOrg.Tables(0).Columns.Remove("F27")
                                    DSOrg.Tables(0).Columns.Remove("F28")
                                    DSOrg.Tables(0).Columns.Remove("F29")
                                    DSOrg.Tables(0).Columns.Remove("F30")
                                    DSOrg.Tables(0).Columns.Remove("F31")
                                    DSOrg.Tables(0).Columns.Remove("F32")
                                    DSOrg.Tables(0).Columns.Remove("F33")
                                End If
                            Else
                                ' The pre-2013 layout drops F17 to F32 once more than 18 columns
                                ' are present.
                                If DSOrg.Tables(0).Columns.Count > 18 Then
                                    DSOrg.Tables(0).Columns.Remove("F17")
                                    DSOrg.Tables(0).Columns.Remove("F18")
                                    DSOrg.Tables(0).Columns.Remove("F19")
                                    DSOrg.Tables(0).Columns.Remove("F20")
                                    DSOrg.Tables(0).Columns.Remove("F21")
                                    DSOrg.Tables(0).Columns.Remove("F22")
                                    DSOrg.Tables(0).Columns.Remove("F23")
                                    DSOrg.Tables(0).Columns.Remove("F24")
                                    DSOrg.Tables(0).Columns.Remove("F25")
                                    DSOrg.Tables(0).Columns.Remove("F26")
                                    DSOrg.Tables(0).Columns.Remove("F27")
                                    DSOrg.Tables(0).Columns.Remove("F28")
                                    DSOrg.Tables(0).Columns.Remove("F29")
                                    DSOrg.Tables(0).Columns.Remove("F30")
                                    DSOrg.Tables(0).Columns.Remove("F31")
                                    DSOrg.Tables(0).Columns.Remove("F32")
                                End If
                            End If
                        End If
                    Else
                        ' A null DataSet means the reader could not produce data, so the import
                        ' stops here before anything is shown or saved.
                        ShowMessage("Problem While Importing Data, Kindly check the Excel file Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                    If DSOrg.Tables.Count > 0 Then
                        ' Adds the quarter, serial, row number and record-flag columns that the
                        ' import dialog reads alongside the sheet's own columns.
                        DSOrg.Tables(0).Columns.Add("Ch_qtr", GetType(Integer))
                        DSOrg.Tables(0).Columns.Add("ChSrno", GetType(Integer))
                        DSOrg.Tables(0).Columns.Add("RowNo", GetType(Integer))
                        DSOrg.Tables(0).Columns.Add("RecordFlag", GetType(String))
                        For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                            ' Val turns a non-numeric serial into 0, so numbering then starts at
                            ' 1. If the stored maximum is 7, three imported rows get 8, 9 and 10.
                            ' That number is also written into column 0, ChSrno and RowNo, and
                            ' every row is flagged "A".
                            lastSRNo = CInt(Val(lastSRNo)) + 1
                            DSOrg.Tables(0).Rows(i)(0) = lastSRNo
                            DSOrg.Tables(0).Rows(i)("Ch_qtr") = gCurrentQuarter
                            DSOrg.Tables(0).Rows(i)("ChSrno") = lastSRNo
                            DSOrg.Tables(0).Rows(i)("RowNo") = lastSRNo
                            DSOrg.Tables(0).Rows(i)("RecordFlag") = "A"
                        Next
                    End If
                    If Not IsNothing(DSOrg) Then
                        ' The table is renamed to the target table and handed over through the
                        ' default instance's DSOrg and sImpType. ShowDialog blocks, so the cleanup
                        ' below runs only after the import form closes.
                        DSOrg.Tables(0).TableName = "HeadEntryTaxDepositRevised"
                        FrmImportExcelRevised.DSOrg = DSOrg
                        FrmImportExcelRevised.sImpType = "DEPOSIT"
                        FrmImportExcelRevised.ShowDialog(Me)
                        Try
                            ' These updates have no organisation or year filter, so they zero-fill
                            ' nulls in every row of HeadEntryTaxDepositRevised. Chequedate gets
                            ' the literal '01/01/1900'. The first failure skips the remaining
                            ' updates, and it is only logged.
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set IncomeTax=0  where IncomeTax is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Surcharge=0  where Surcharge is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set EducationCess=0  where EducationCess is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Shec=0  where Shec is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Interest=0  where Interest is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Others=0  where Others is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Penalty=0  where Penalty is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set TotalAmount=0  where TotalAmount is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set TaxActuallyDeposited=0  where TaxActuallyDeposited is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set TaxDeductedAmount=0  where TaxDeductedAmount is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set RecState=0  where RecState is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set RecordType=0  where RecordType is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Chequedate='01/01/1900'  where Chequedate is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set CheckEmployee=0  where CheckEmployee is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Corrected=0  where Corrected is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set CompanyFlag=0  where CompanyFlag is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set FlagType=0  where FlagType is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set FlagRevised=0  where FlagRevised is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set BookEntryFlag=0  where BookEntryFlag is null", True)
                        Catch ex As Exception
                            Clslogger.LogInfo("Error in Update Query frmChallanParameter form is null value")
                        End Try
                        ' Reloads the challan grid with the current filter so the imported rows
                        ' appear.
                        Call FillChallanGrid(GlobalRevisedFunction.GetFilterRecord())
                    End If
                Else
                    ' Reached when the chosen path lacks "Deposit". The cursor is reset and the
                    ' user is told to pick the Deposit file; nothing is imported.
                    If GOdialog.FileName = "" Then
                        Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Deposit Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Exit Sub
        End Try

    End Sub
    Private Sub AddChlMenu_Click(sender As Object, e As EventArgs) Handles AddChlMenu.Click
        ' Both branches close and dispose the default instance first, so ShowDialog opens a
        ' freshly built form. They also clear and disable GroupBox1, hide the deductee list and
        ' disable save and delete, so the half-filled transaction panel cannot be saved while a
        ' challan is being added.
        If gCurrentFinyear >= 2013 Then
            FrmTaxDepositTrial2013Revised.Close()
            FrmTaxDepositTrial2013Revised.Dispose()
            GlobalRevisedFunction.Clearcontrol(GroupBox1)
            GlobalRevisedFunction.Desablecontrol(GroupBox1)
            Me.lbPan.Text = ""
            Me.btnCreateMaster.Visible = False
            Me.btnCreateMaster.Enabled = False
            Me.lstviewDeductee.Visible = False
            Me.txtDeducteeName.Visible = True
            Me.btnDelete.Enabled = False
            Me.btnSave.Enabled = False
            Me.TopMost = False
            FrmTaxDepositTrial2013Revised.ShowDialog(Me)
        Else
            FrmCreateChallan.Close()
            FrmCreateChallan.Dispose()
            GlobalRevisedFunction.Clearcontrol(GroupBox1)
            GlobalRevisedFunction.Desablecontrol(GroupBox1)
            Me.lbPan.Text = ""
            Me.btnCreateMaster.Visible = False
            Me.btnCreateMaster.Enabled = False
            Me.lstviewDeductee.Visible = False
            Me.txtDeducteeName.Visible = True
            Me.btnDelete.Enabled = False
            Me.btnSave.Enabled = False
            ' The pre-2013 challan form receives the current form code before it is shown.
            FrmCreateChallan.formcode = gCurrentFormCode
            FrmCreateChallan.BringToFront()
            FrmCreateChallan.ShowDialog(Me)
        End If
        SetDefaultItem(btnAdd, AddChlMenu)
    End Sub
    Private Sub ImpChlMenu_Click(sender As Object, e As EventArgs) Handles ImpChlMenu.Click
        Call ImportsChallan()
        SetDefaultItem(btnAdd, ImpChlMenu)
    End Sub
    Private Sub ExpoChlSheet_Click(sender As Object, e As EventArgs) Handles ExpoChlSheet.Click
        ' From 2013 the template name includes the form code, for example "Deposit27EQ2013.xls".
        ' Earlier years use "Deposit.xls".
        If gCurrentFinyear >= 2013 Then
            ExportFile("Deposit" & gCurrentFormCode & "2013.xls", gCurrentFormCode)
        Else
            ExportFile("Deposit.xls", gCurrentFormCode)
        End If
        SetDefaultItem(btnAdd, ExpoChlSheet)
    End Sub
    ''' <summary>
    ''' Fills the certificate number and sets the amount-part fields from the selected section. It
    ''' is called from both the section change and the payment-date focus loss.
    ''' </summary>
    Private Sub GetCertificateNumber()
        Try
            If Me.CboC3Section.Text.Trim.Length = 0 Then
                Exit Sub
            Else
                ' When SelectedValue converts to the text "System.Data.DataRowView", the combo is
                ' returning a whole bound row rather than a field value, so the method stops. An
                ' exception while reading the combo also ends it quietly.
                If Convert.ToString(Me.CboC3Section.SelectedValue) = "System.Data.DataRowView" Then
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        Dim SectionCode1 As String = Me.CboC3Section.Text.Trim.ToUpper
        ' The Not over the chain of <> tests is true only when the section equals one of the
        ' listed codes, and "K" is added by the Or. For example, " 194c " trims and uppercases to
        ' "194C" and qualifies, while "194Q" does not.
        If Not (SectionCode1 <> "192" And SectionCode1 <> "193" And SectionCode1 <> "194" And SectionCode1 <> "194A" And SectionCode1 <> "194C" And SectionCode1 <> "194D" And SectionCode1 <> "194G" And SectionCode1 <> "194H" And SectionCode1 <> "194I" And SectionCode1 <> "194J" And SectionCode1 <> "194K" And SectionCode1 <> "194O" And SectionCode1 <> "194LA" And SectionCode1 <> "195" And SectionCode1 <> "A" And SectionCode1 <> "B" And SectionCode1 <> "C" And
    SectionCode1 <> "D" And SectionCode1 <> "E" And SectionCode1 <> "F" And SectionCode1 <> "G" And SectionCode1 <> "H" And SectionCode1 <> "I" And SectionCode1 <> "J") Or SectionCode1 = "K" Then
            Dim CertiNo As String = ""

            ' This takes the most recent certificate for this deductee and section, paid on or
            ' before the entered date, in the current or an earlier quarter. The lookup is skipped
            ' while the payment date box does not hold a valid date. The section filter uses the
            ' untrimmed Text, while the check above used the trimmed value.
            If IsDate(txtDatePaymentDate.Text) Then
            CertiNo = "Select TOP 1 CertificateNo From DeducteeTransactionsRevised Where Orgid = '" & Replace(Convert.ToString(My.Settings.gCurrentOrgID), "'", "''") & "' AND Finyear = " & gCurrentFinyear & " AND DeducteeId = '" & Replace(Convert.ToString(sDDID), "'", "''") & "' AND SectionCode = '" & Replace(Convert.ToString(Me.CboC3Section.Text), "'", "''") & "' AND DDqtr <= " & gCurrentQuarter & " AND DateAmountPaid <= CONVERT(datetime, '" & Format(Microsoft.VisualBasic.DateValue(txtDatePaymentDate.Text), "dd/MMM/yyyy") & "', 120) Order By DateAmountPaid DESC"
            ' The query result overwrites whatever certificate number the box held.
            CertiNo = ClsDLDataManager.GetScalarValue(CertiNo)
            Me.txtCertificateno.Text = CertiNo
            End If
        End If

        ' Runs whether or not the lookup ran and uses the untrimmed Text. For sections other than
        ' 94N, 4NC, 9FT and 4NF, both amount parts are set to 0 and part A is disabled; part B's
        ' enabled state is left as it was.
        If Me.CboC3Section.Text <> "94N" And Me.CboC3Section.Text <> "4NC" And Me.CboC3Section.Text <> "9FT" And Me.CboC3Section.Text <> "4NF" Then
            Me.txtAmtpaymentA.Text = 0
            Me.txtAmtpaymentB.Text = 0
            Me.txtAmtpaymentA.Enabled = False
        ElseIf (Me.CboC3Section.Text = "94N" Or Me.CboC3Section.Text = "4NC" Or Me.CboC3Section.Text = "9FT" Or Me.CboC3Section.Text = "4NF") And Me.txtAmtpayment.Enabled = True Then
            Me.txtAmtpaymentA.Enabled = True
            Me.txtAmtpaymentB.Enabled = True
        End If

    End Sub
    Private Sub CboC3Section_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CboC3Section.SelectedIndexChanged
        ' Refreshes the certificate number and the amount-part fields as soon as the section
        ' changes.
        Call GetCertificateNumber()
    End Sub

    Private Sub txtDatePaymentDate_LostFocus(sender As Object, e As EventArgs) Handles txtDatePaymentDate.LostFocus
        ' Repeats the lookup once a new payment date is entered, because the query limits
        ' certificates to payments made on or before that date.
        Call GetCertificateNumber()
    End Sub
    Private Sub AddDeducteeMenu_Click(sender As Object, e As EventArgs) Handles AddDeducteeMenu.Click
        ' G_DeducteeID is cleared and saved both before and after the dialog. The master form then
        ' opens with no deductee preselected, and no id is left behind for the next reader.
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        Dim DeducteeMaster As New FrmDeducteeMasterRevised
        DeducteeMaster.ShowInTaskbar = False
        ' FromTransRevised tells the master form it was opened from this transaction screen. The
        ' new instance is disposed once its modal dialog closes.
        DeducteeMaster.FromTransRevised = True
        DeducteeMaster.ShowDialog(Me)
        DeducteeMaster.Dispose()
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
    End Sub
    Private Sub ImpDataBank_Click(sender As Object, e As EventArgs) Handles ImpDataBank.Click
        FrmImportDataBankRevised.ShowInTaskbar = False
        FrmImportDataBankRevised.ShowDialog(Me)
        ' Disposing the default instance after the modal close means the next menu click builds a
        ' fresh form.
        FrmImportDataBankRevised.Dispose()
    End Sub
End Class
