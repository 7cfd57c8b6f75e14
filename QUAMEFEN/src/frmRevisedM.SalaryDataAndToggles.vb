' Hosts child forms inside the main panel of the revised-return window and builds per-employee
' values from salary DataTables. Toggle handlers either swap the embedded form (ClosePrvForms,
' then ShowMyForm) or run a one-shot action and set themselves back Off. ShowMyForm and
' ClosePrvForms share the ClosePrv flag. The count and sum properties filter ChapviaDetailsRevised
' and ChapviaCCFDetailsRevised by Salid. The Get...Data properties reload their table for the
' current org and finyear on every call and return caret-separated text; GetSuperAnnuationData
' also stores its deduction total in amtDedSuperFund.
Option Compare Text

Imports System.Text

Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Embeds iFrm in PnlMain filling the panel, or brings it forward if a RadForm with the same
    ''' name (compared upper-cased) is already there. With PrvClose True, every other embedded
    ''' RadForm met in the loop is closed; with False, they stay open behind the new one.
    ''' </summary>
    Public Sub ShowMyForm(ByRef iFrm As Form, Optional ByVal PrvClose As Boolean = True)
        Dim Ctrl As Control
        Dim Ctrl1 As Control
        Dim FrmChK As Boolean
        FrmChK = False
        If PrvClose = True Then
            ClosePrv = False
        Else
            ClosePrv = True
        End If
        For Each Ctrl1 In PnlMain.Controls
            If TypeOf Ctrl1 Is Telerik.WinControls.UI.RadForm Then
                Dim Ctrl2 As Telerik.WinControls.UI.RadForm
                Ctrl2 = Ctrl1
                If Ctrl2.Name.ToString.ToUpper = iFrm.Name.ToString.ToUpper Then
                    Ctrl2.BringToFront()
                    FrmChK = True
                Else
                    If PrvClose Then Ctrl2.Close()
                End If
            End If
        Next
        If ClosePrv Then ClosePrv = False
        ' An already embedded form was found and brought forward, so iFrm is not added a second
        ' time.
        If FrmChK = True Then Exit Sub
        ReclaimMemory()
        With iFrm
            ' A Form must stop being top-level before it can be added to another control's
            ' Controls collection; WinForms throws otherwise.
            .TopLevel = False
            ' The form is kept hidden while it is added and docked, then shown and brought to the
            ' front; DoEvents lets it paint before control returns.
            iFrm.Visible = False
            PnlMain.Controls.Add(iFrm)
            .Dock = DockStyle.Fill
            .Show()
            iFrm.Visible = True
            .BringToFront()
            Application.DoEvents()
        End With
    End Sub
    ''' <summary>
    ''' Asks Yes/No and stores the answer in CancelFlagRevised as "Y" or "N"; any result other than
    ''' Yes gives "N".
    ''' </summary>
    Private Sub Cancelationfile()

        If ShowMessage("if you want to cancellation of statement ," & vbCrLf & Space(20) & " then press Yes ", System.Windows.Forms.MessageBoxButtons.YesNo, sProdName, System.Windows.Forms.MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
            CancelFlagRevised = "Y"
        Else
            CancelFlagRevised = "N"
        End If
    End Sub
    ''' <summary>
    ''' Hides and closes the first embedded RadForm found in PnlMain, then updates the button
    ''' colours and calls ReclaimMemory. If ClosePrv is set, it is cleared and nothing is closed, so
    ''' the flag suppresses exactly one call.
    ''' </summary>
    Public Sub ClosePrvForms(Optional ByVal FrmName As String = "")
        Dim Ctrl As Control
        If ClosePrv Then
            ClosePrv = False
            Exit Sub
        End If
        For Each Ctrl In PnlMain.Controls
            If TypeOf Ctrl Is Telerik.WinControls.UI.RadForm Then
                Dim Ctrl2 As Telerik.WinControls.UI.RadForm
                Ctrl2 = Ctrl
                ' The form is hidden and the message queue pumped before Close, so it disappears
                ' from the panel first.
                Ctrl2.Visible = False
                Application.DoEvents()
                Ctrl2.Close()
                ' Only the first RadForm is closed; any others stay in the panel.
                Exit For
            End If
        Next
        ChangeButtonThemeColor()
        ReclaimMemory()
    End Sub
    ''' <summary>
    ''' Default property: frm(id) gives the number of ChapviaDetailsRevised rows whose Salid equals
    ''' the id, or 0 when none match.
    ''' </summary>
    Default Public ReadOnly Property countChapVIA2018Revised(ByVal EmpsalID As String) As Integer
        Get
            countChapVIA2018Revised = 0
            Dim dr() As DataRow
            dr = ChapviaDetailsRevised.Select("Salid='" & EmpsalID & "'")
            If dr.Length > 0 Then
                countChapVIA2018Revised = dr.Length
            End If
        End Get
    End Property
    ''' <summary>
    ''' Adds three 0-or-1 flags, so the result is 0 to 3. Example: rows with Sec "Others" and "80C"
    ''' plus one CCF row with Sec "Others" give 1 + 1 + 1 = 3; only "80C" rows give 1.
    ''' </summary>
    Public ReadOnly Property countChapVIARevised(ByVal EmpsalID As String) As Integer
        Get
            Dim RowCnt As Integer
            Dim Rowcnt1 As Integer
            Dim Rowcnt2 As Integer
            Dim Rowcnt3 As Integer
            countChapVIARevised = 0
            Dim dr() As DataRow
            dr = ChapviaDetailsRevised.Select("Salid='" & EmpsalID & "'")
            Dim chk As Integer
            Dim Row1, Row2, Row3 As DataRow()
            For i = 0 To dr.Length - 1
                ' chk becomes 1 if any row's Sec is "OTHERS" in any letter case, however many such
                ' rows exist.
                If UCase(dr(i).Item("Sec").ToString) = "OTHERS" Then chk = 1
            Next
            For i = 0 To dr.Length - 1
                If UCase(dr(i).Item("Sec").ToString) <> "OTHERS" Then Rowcnt1 = 1
            Next

            Row3 = ChapviaCCFDetailsRevised.Select("Salid='" & EmpsalID & "' and Sec='Others'")
            If Row3.Length >= 1 Then Rowcnt3 = 1

            RowCnt = chk + Rowcnt1 + Rowcnt3
            countChapVIARevised = RowCnt
        End Get
    End Property
    ''' <summary>
    ''' Sums DeductibleAmtSec over rows whose Sec is one of the three listed sections. Val reads the
    ''' leading number of the text, so a blank or non-numeric cell adds 0.
    ''' </summary>
    Public ReadOnly Property SumChapVIANonOthers2018Revised(ByVal EmpsalID As String) As Double
        Get
            Dim SumVal As Double, SumValTotal As Double
            SumVal = 0
            SumValTotal = 0
            Dim dr() As DataRow
            dr = ChapviaDetailsRevised.Select("Salid='" & EmpsalID & "' and Sec in ('80C','80CCC','80CCD(1)')")
            For ctr As Integer = 0 To dr.Length - 1
                SumValTotal = SumValTotal + Val(dr(ctr).Item("DeductibleAmtSec").ToString)
            Next
            SumChapVIANonOthers2018Revised = SumValTotal
        End Get
    End Property
    ''' <summary>
    ''' Sums DeductibleAmtSec over rows whose Sec is not 'Others'. Example: 80C of 150000 and 80D of
    ''' 25000 give 175000.
    ''' </summary>
    Public ReadOnly Property SumChapVIANonOthersRevised(ByVal EmpsalID As String) As Double
        Get
            Dim SumVal As Double, SumValTotal As Double
            SumVal = 0
            SumValTotal = 0
            Dim dr() As DataRow
            dr = ChapviaDetailsRevised.Select("Salid='" & EmpsalID & "' and Sec <> 'Others'")
            For ctr As Integer = 0 To dr.Length - 1
                SumValTotal = SumValTotal + Val(dr(ctr).Item("DeductibleAmtSec").ToString)
            Next
            SumChapVIANonOthersRevised = SumValTotal
        End Get
    End Property
    ''' <summary>
    ''' Same sum restricted to Sec 'Others'. Unlike the other sums, a negative total is returned as
    ''' 0.
    ''' </summary>
    Public ReadOnly Property SumChapVIAOthersRevised(ByVal EmpsalID As String) As Double
        Get
            Dim SumVal As Double, SumValTotal As Double
            SumVal = 0
            SumValTotal = 0
            Dim dr() As DataRow
            dr = ChapviaDetailsRevised.Select("Salid='" & EmpsalID & "' and Sec='Others'")
            For ctr As Integer = 0 To dr.Length - 1
                SumValTotal = SumValTotal + Val(dr(ctr).Item("DeductibleAmtSec").ToString)
            Next
            SumChapVIAOthersRevised = SumValTotal
            If SumChapVIAOthersRevised < 0 Then SumChapVIAOthersRevised = 0
        End Get
    End Property
    ''' <summary>
    ''' Sums DeductibleAmtSec of the 'Others' rows in ChapviaCCFDetailsRevised, without clamping to
    ''' zero.
    ''' </summary>
    Public ReadOnly Property SumChapVIACCFRevised(ByVal EmpsalID As String) As Double
        Get
            Dim SumVal As Double, SumValTotal As Double
            SumVal = 0
            SumValTotal = 0
            Dim dr() As DataRow
            dr = ChapviaCCFDetailsRevised.Select("Salid='" & EmpsalID & "' and Sec='Others'")
            For ctr As Integer = 0 To dr.Length - 1
                SumValTotal = SumValTotal + Val(dr(ctr).Item("DeductibleAmtSec").ToString)
            Next
            SumChapVIACCFRevised = SumValTotal
        End Get
    End Property
    ''' <summary>
    ''' Returns eleven caret-separated fields: flag, row count, then four name/PAN pairs. Every path
    ''' appends ten carets. Example: two rows give "Y^2^a^b^c^d^^^^^"; no rows give "N^0^^^^^^^^^";
    ''' a finyear below 2016 gives ten empty fields.
    ''' </summary>
    Public ReadOnly Property GetLandlordData(ByVal EmpsalID As String) As StringBuilder
        Get
            Dim Landlorddt() As DataRow
            Dim sbData As StringBuilder = New StringBuilder()
            ' The table is reloaded for the whole org and finyear on every read and kept in
            ' fillingLandlordRevised; only the org id has its quotes doubled.
            fillingLandlordRevised = ClsDLDataManager.ReturnDT("select [OrgId],[Salaryid],[Rowid],[FinYear],[LandLordName],[LandLordPAN] from EmployeeHRAWithLandLordPANRevised Where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and Finyear=" & gCurrentFinyear & "")
            If gCurrentFinyear >= 2016 Then
                Landlorddt = fillingLandlordRevised.Select("[Salaryid]='" & EmpsalID & "'")
                Dim LandlordName(3) As String
                Dim LandlordPan(3) As String
                ' With more than four rows the arrays are resized to hold them all, but only the
                ' first four pairs are appended below.
                If Landlorddt.Length > 3 Then
                    ReDim LandlordName(Landlorddt.Length - 1)
                    ReDim LandlordPan(Landlorddt.Length - 1)
                End If

                LandlordName(0) = ""
                LandlordName(1) = ""
                LandlordName(2) = ""
                LandlordName(3) = ""
                LandlordPan(0) = ""
                LandlordPan(1) = ""
                LandlordPan(2) = ""
                LandlordPan(3) = ""
                If Landlorddt.Length = 0 Then
                    sbData.Append("N^0^^^^^^^^^")
                Else
                    sbData.Append(IIf(Landlorddt.Length > 0, "Y", "N"))
                    sbData.Append("^" & Landlorddt.Length & "^")
                    For i = 0 To Landlorddt.Length - 1
                        ' Each pair is filled with item 5 of the row first and item 4 second, both
                        ' upper-cased.
                        LandlordName(i) = Landlorddt(i).ItemArray(5).ToString.ToUpper
                        LandlordPan(i) = Landlorddt(i).ItemArray(4).ToString.ToUpper
                    Next
                    sbData.Append(IIf(gCurrentFinyear >= 2016, LandlordName(0), "") & "^" & IIf(gCurrentFinyear >= 2016, LandlordPan(0), "") & "^")
                    sbData.Append(IIf(gCurrentFinyear >= 2016, LandlordName(1), "") & "^" & IIf(gCurrentFinyear >= 2016, LandlordPan(1), "") & "^")
                    sbData.Append(IIf(gCurrentFinyear >= 2016, LandlordName(2), "") & "^" & IIf(gCurrentFinyear >= 2016, LandlordPan(2), "") & "^")
                    sbData.Append(IIf(gCurrentFinyear >= 2016, LandlordName(3), "") & "^" & IIf(gCurrentFinyear >= 2016, LandlordPan(3), "") & "^")
                End If
            Else
                sbData.Append("^^^^^^^^^^")
            End If

            GetLandlordData = sbData
        End Get
    End Property
    ''' <summary>
    ''' Builds the same eleven-field, ten-caret layout as GetLandlordData from the lender table. Its
    ''' flag, count and first four pairs follow the same rules.
    ''' </summary>
    Public ReadOnly Property GetLenderData(ByVal EmpsalID As String) As StringBuilder
        Get
            Dim LanderDt() As DataRow
            Dim sbData As StringBuilder = New StringBuilder()
            fillingLenderRevised = ClsDLDataManager.ReturnDT("select [OrgId],[Salaryid],[Rowid],[FinYear],[LenderName],[LenderPAN] from EmployeeHousePropertyLenderPANRevised Where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and Finyear=" & gCurrentFinyear & "")
            If gCurrentFinyear >= 2016 Then
                LanderDt = fillingLenderRevised.Select("[Salaryid]='" & EmpsalID & "'")
                Dim LenderName(3) As String
                Dim LenderPan(3) As String

                If LanderDt.Length > 3 Then
                    ReDim LenderName(LanderDt.Length - 1)
                    ReDim LenderPan(LanderDt.Length - 1)
                End If

                For i = 0 To LenderName.Length - 1
                    LenderName(i) = ""
                    LenderPan(i) = ""
                Next
                LenderName(0) = ""
                LenderName(1) = ""
                LenderName(2) = ""
                LenderName(3) = ""
                LenderPan(0) = ""
                LenderPan(1) = ""
                LenderPan(2) = ""
                LenderPan(3) = ""
                If LanderDt.Length = 0 Then
                    sbData.Append("N^0^^^^^^^^^")
                Else
                    sbData.Append(IIf(LanderDt.Length > 0, "Y", "N"))
                    sbData.Append("^" & LanderDt.Length & "^")
                    For i = 0 To LanderDt.Length - 1
                        LenderName(i) = LanderDt(i).ItemArray(5).ToString.ToUpper
                        LenderPan(i) = LanderDt(i).ItemArray(4).ToString.ToUpper
                    Next
                    sbData.Append(IIf(gCurrentFinyear >= 2016, LenderName(0), "") & "^" & IIf(gCurrentFinyear >= 2016, LenderPan(0), "") & "^")
                    sbData.Append(IIf(gCurrentFinyear >= 2016, LenderName(1), "") & "^" & IIf(gCurrentFinyear >= 2016, LenderPan(1), "") & "^")
                    sbData.Append(IIf(gCurrentFinyear >= 2016, LenderName(2), "") & "^" & IIf(gCurrentFinyear >= 2016, LenderPan(2), "") & "^")
                    sbData.Append(IIf(gCurrentFinyear >= 2016, LenderName(3), "") & "^" & IIf(gCurrentFinyear >= 2016, LenderPan(3), "") & "^")
                End If
            Else
                sbData.Append("^^^^^^^^^^")
            End If

            GetLenderData = sbData
        End Get
    End Property
    ''' <summary>
    ''' Returns "N^^^^^^^^" for no rows and ten empty fields below finyear 2013. Otherwise it
    ''' returns "Y^" followed by seven fields per row, so k rows give 1 + 7k carets. It also sets
    ''' amtDedSuperFund to the total of item 9 across the rows, or 0.
    ''' </summary>
    Public ReadOnly Property GetSuperAnnuationData(ByVal EmpsalID As String) As StringBuilder
        Get
            Dim Superannuationdt() As DataRow
            Dim Sum As Decimal = 0
            Dim sbData As StringBuilder = New StringBuilder()
            fillingSuperannuationRevised = ClsDLDataManager.ReturnDT("select [OrgId],[Salaryid],[Rowid],[FinYear],[NameSuperannuationFund],[Datefrom], [DateTo], [AmtPrincipalSuper], [AvgRateTaxProceedingThreeYrs], [AmtDeductionSuper], [GrossTotIncome] from EmployeeSuperAnnuationAdditionalRevised Where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and Finyear=" & gCurrentFinyear & "")
            If gCurrentFinyear >= 2013 Then
                Superannuationdt = fillingSuperannuationRevised.Select("[Salaryid]='" & EmpsalID & "'")

                If Superannuationdt.Length = 0 Then
                    Sum = 0
                    amtDedSuperFund = Sum
                    sbData.Append("N^^^^^^^^")
                Else
                    Sum = 0
                    sbData.Append(IIf(Superannuationdt.Length > 0, "Y", "N") & "^")
                    For i = 0 To Superannuationdt.Length - 1
                        ' Per row: fund name, from date, to date, principal (0.00), average rate
                        ' (0.0000), deduction (0.00), gross total income (0.00). From finyear 2013
                        ' to 2015 the fields are empty but still caret-terminated. IIf evaluates
                        ' both branches, so CDate runs on the dates even then, and an unparsable
                        ' date throws.
                        sbData.Append(IIf(gCurrentFinyear >= 2016, Superannuationdt(i).ItemArray(4).ToString, "") & "^" & IIf(gCurrentFinyear >= 2016, FormatDate_ddmmyyyyRevised(CDate(Superannuationdt(i).ItemArray(5).ToString)), "") & "^" & IIf(gCurrentFinyear >= 2016, FormatDate_ddmmyyyyRevised(CDate(Superannuationdt(i).ItemArray(6).ToString)), "") & "^" & IIf(gCurrentFinyear >= 2016, Format(Val(Superannuationdt(i).ItemArray(7).ToString), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2016, Format(Val(Superannuationdt(i).ItemArray(8).ToString), "0.0000"), "") & "^" & IIf(gCurrentFinyear >= 2016, Format(Val(Superannuationdt(i).ItemArray(9).ToString), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2016, Format(Val(Superannuationdt(i).ItemArray(10).ToString), "0.00"), "") & "^")
                        ' Each deduction is rounded to two places as text before it is added back
                        ' as a number. Example: 1234.567 and 10.004 add as 1234.57 + 10.00 =
                        ' 1244.57.
                        Sum = Sum + Format(Val(Superannuationdt(i).ItemArray(9).ToString), "0.00")
                    Next
                    amtDedSuperFund = Sum
                End If
            Else
                amtDedSuperFund = Sum
                sbData.Append("^^^^^^^^")
            End If

            GetSuperAnnuationData = sbData
        End Get
    End Property
    ''' <summary>
    ''' Used as a push button: when switched On, it opens the import dialog modally, disposes it,
    ''' and sets itself back Off. The Off change raises this event again, but the On test makes that
    ''' pass do nothing.
    ''' </summary>
    Private Sub RadToggleButtonImpDataBank_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadToggleButtonImpDataBank.ToggleStateChanged
        If RadToggleButtonImpDataBank.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            frmImportDataBankRevised.ShowInTaskbar = True
            frmImportDataBankRevised.ShowDialog(Me)
            ' Disposing the default instance means the next access to frmImportDataBankRevised
            ' creates a fresh form.
            frmImportDataBankRevised.Dispose()
            RadToggleButtonImpDataBank.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
        End If
    End Sub
    Private Sub RadToggleButtonUploadTdsReturn_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadToggleButtonUploadTdsReturn.ToggleStateChanged
        If RadToggleButtonUploadTdsReturn.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            ' A new upload form is created for each click and flagged as a revised return before
            ' it is shown modally.
            Dim uploadForm As frmFvuFileUpload = New frmFvuFileUpload
            uploadForm.IsRevisedReturn = True
            ChangeButtonThemeColor()
            uploadForm.ShowDialog(Me)
            uploadForm.Dispose()
            RadToggleButtonUploadTdsReturn.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
        End If
    End Sub

    ''' <summary>
    ''' The navigation toggles are not reset to Off. Each one disables RadPageViewPage1, closes the
    ''' embedded form through ClosePrvForms, then embeds its own form with ShowMyForm.
    ''' </summary>
    Private Sub RadToggleButton1_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadToggleButton1.ToggleStateChanged
        If RadToggleButton1.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            RadPageViewPage1.Enabled = False
            ClosePrvForms("frmOrgInfo")
            ShowMyForm(frmOrgInfo)
        End If
    End Sub

    Private Sub RadToggleButton2_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadToggleButton2.ToggleStateChanged
        If RadToggleButton2.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            RadPageViewPage1.Enabled = False
            ClosePrvForms("frmChallaninfo")
            ShowMyForm(frmChallaninfo)
        End If
    End Sub

    Private Sub RadToggleButton5_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadToggleButton5.ToggleStateChanged
        If RadToggleButton5.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            RadPageViewPage1.Enabled = False
            ClosePrvForms("frmPaninfo")
            ShowMyForm(frmPaninfo)
        End If
    End Sub

    Private Sub RadPanel10_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles RadPanel10.Paint

    End Sub

    Private Sub RadPanel9_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles RadPanel9.Paint

    End Sub

    Private Sub RadPanel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles RadPanel2.Paint

    End Sub

    Private Sub RadPanel7_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles RadPanel7.Paint

    End Sub

    Private Sub RadPanel6_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles RadPanel6.Paint

    End Sub

    Private Sub RadPanel5_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles RadPanel5.Paint

    End Sub

    Private Sub RadToggleButton3_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadToggleButton3.ToggleStateChanged
        If RadToggleButton3.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            RadPageViewPage1.Enabled = False
            ClosePrvForms("frmDeducteeinfo")
            ShowMyForm(frmDeducteeinfo)
        End If
    End Sub

    Private Sub RadToggleButton4_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadToggleButton4.ToggleStateChanged
        If RadToggleButton4.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            RadPageViewPage1.Enabled = False
            ClosePrvForms("ShowDeductee")
            ShowMyForm(ShowDeductee)
        End If
    End Sub

    Private Sub RadToggleButton8_ToggleStateChanged_1(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadToggleButton8.ToggleStateChanged
        If RadToggleButton8.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            RadPageViewPage1.Enabled = False
            ClosePrvForms("ShowPensioners")
            ShowMyForm(ShowPensioners)
        End If
    End Sub

    ''' <summary>
    ''' Runs generatefile once and sets the button back Off so it can be pressed again.
    ''' </summary>
    Private Sub RadToggleButton6_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadToggleButton6.ToggleStateChanged
        If RadToggleButton6.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            ChangeButtonThemeColor()
            generatefile()
            RadToggleButton6.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
        End If
    End Sub

    ''' <summary>
    ''' Opens the bundled PDF manual under the startup path with the shell's associated program. The
    ''' inner Catch covers a failed launch, such as no associated program or a missing file. The
    ''' outer Catch covers other errors, such as one from ChangeButtonThemeColor.
    ''' </summary>
    Private Sub RadToggleButton7_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadToggleButton7.ToggleStateChanged
        If RadToggleButton7.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            Try
                ChangeButtonThemeColor()
                Try
                    System.Diagnostics.Process.Start(Application.StartupPath & "\TDSManual\Deductors_Manual_ver_1_5.pdf")
                Catch ex As Exception
                    ShowMessage("Please install a valid application for these type of files.", System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                End Try

            Catch ex As Exception
                getErrorMsg()
            End Try
            RadToggleButton7.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
        End If
    End Sub

    ''' <summary>
    ''' Opens the output folder on the drive the application runs from:
    ''' Return\Revised\&lt;finyear&gt;\Q&lt;quarter&gt;\&lt;trimmed org
    ''' name&gt;_&lt;OrgTanrrr&gt;\&lt;form code&gt;. Example: an app in D:\Tools opens a folder
    ''' under D:\Return\Revised. Nothing opens if the folder does not exist, and the toggle is
    ''' always set back Off.
    ''' </summary>
    Private Sub RadToggleButton8_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles GetFileToolStripMenuItem.ToggleStateChanged
        If GetFileToolStripMenuItem.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            Try
                ChangeButtonThemeColor()
                If IO.Directory.Exists(My.Application.Info.DirectoryPath.Substring(0, 1) & ":\Return\Revised\" & gCurrentFinyear & "\Q" & gCurrentQuarter & "\" & TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode) = True Then
                    Try
                        Process.Start(My.Application.Info.DirectoryPath.Substring(0, 1) & ":\Return\Revised\" & gCurrentFinyear & "\Q" & gCurrentQuarter & "\" & TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode)
                    Catch ex As Exception
                        ' If opening the folder directly throws, it is passed as an argument to
                        ' explorer.exe instead.
                        Process.Start("explorer.exe", (My.Application.Info.DirectoryPath.Substring(0, 1) & ":\Return\Revised\" & gCurrentFinyear & "\Q" & gCurrentQuarter & "\" & TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode))
                    End Try
                End If
            Catch ex As Exception
                getErrorMsg()
            End Try
            GetFileToolStripMenuItem.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
        End If
    End Sub
End Class
