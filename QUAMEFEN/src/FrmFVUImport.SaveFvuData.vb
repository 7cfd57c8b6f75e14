' Imports a TDS FVU return file into the database from this form. Button1_Click is the entry
' point: CheckImportsFileExits first settles the current organisation and any earlier import of
' the same return, then the quarter is mapped to a month. Returns for 2026 or later go through
' OrgDetailsWithDeducteeToInsertInDB. Older returns go through FVUImportObj.SaveData, then
' savethroughOrgMaster, BSR-code copying and a TDSRevisedDataFile record. The steps share global
' fields such as OrgTanrrr, QuarterARR, sRFinyear and the filing dates, and
' My.Settings.gCurrentOrgID. Option Compare Text makes string comparisons such as "q1" = "Q1"
' case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports System.IO
Imports System.Data.OleDb
Imports System.Web
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices
Imports Telerik.WinControls.UI
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Mail
Imports System.ServiceProcess
Imports Telerik.WinControls
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Security.Cryptography
Imports LicenseModule
Partial Public Class FrmFVUImport
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Decrements the COM reference count of an Excel object and then forces a collection, logging
    ''' any failure. Clearing obj affects only this ByVal parameter, not the caller's variable.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        'This routine is used to close the Excel instance, if it is created by the code
        'It does not close any existing instance of Excel.
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing

        Catch ex As Exception
            Clslogger.LogInfo(ex.StackTrace)
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Starts a late-bound Excel instance to read its Version, then quits and releases it. The
    ''' result is 0 when Excel cannot be created or read.
    ''' </summary>
    Private Function CheckExcelVersion() As Integer
        'This routine checks the version of Excel on Host system.
        Dim objExcel
        Dim iVer As Integer
        Try
            objExcel = CreateObject("Excel.Application")
            iVer = objExcel.version
            objExcel.Quit()
            releaseObject(objExcel)
            objExcel = Nothing
            CheckExcelVersion = iVer
        Catch ex As Exception
            objExcel = Nothing
            CheckExcelVersion = 0
        End Try
    End Function
    Public Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try

            ' Close stays disabled while importing and is re-enabled on each exit path below,
            ' including the outer Catch.
            Me.BtnClose.Enabled = False
            Call Clslogger.clearlog()
            Clslogger.LogInfo("Start saving FVU file data --> " & Now())
            ' False means either the user declined to re-import or a matching earlier import was
            ' found and the form was closed, so nothing is saved.
            If CheckImportsFileExits() = False Then
                Me.BtnClose.Enabled = True
                Exit Sub
            End If

            ' Maps the quarter text in grid cell 2 to its closing month, e.g. Q2 gives 6. Any
            ' other value leaves Month at 0.
            Dim Month As Integer
            If CStr(DGVOrganization.Rows(0).Cells(2).Value) = "Q1" Then
                Month = 3
            ElseIf CStr(DGVOrganization.Rows(0).Cells(2).Value) = "Q2" Then
                Month = 6
            ElseIf CStr(DGVOrganization.Rows(0).Cells(2).Value) = "Q3" Then
                Month = 9
            ElseIf CStr(DGVOrganization.Rows(0).Cells(2).Value) = "Q4" Then
                Month = 12
            End If
            ' When Dialog2 is open, its progress bar becomes pbr for SaveData and its file path is
            ' copied into TextBox1.
            If Dialog2.Visible Then
                Dialog2.Label1.Text = "Saving fvu data"
                pbr = Dialog2.prsbr
                Dialog2.pnlImportFVU.Visible = True
                TextBox1.Text = Dialog2.TextBox3.Text
            End If

            ' Grid cell 1 holds the financial year; CInt on non-numeric text throws into the outer
            ' Catch. From 2026 the file path alone is handed to
            ' OrgDetailsWithDeducteeToInsertInDB.
            If CInt(CStr(DGVOrganization.Rows(0).Cells(1).Value)) >= 2026 Then

                Dim obj1 As New OrgDetailsWithDeducteeToInsertInDB
                obj1.InsertIntoDatabase(Me.TextBox1.Text)
                Me.BtnClose.Enabled = True
                FrmProgress.Close()
                ShowMessage("File has been imported Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                ShowMessage("Some Data may not correct or missing in Authorised person / Deductee details, Kindly make correction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Me.Close()
                Me.Dispose()
                ' Refreshes the organisation grid on fTab after this form is gone; any failure
                ' there is ignored.
                Try
                    With fTab
                        fillRaddataGridView(.DgvOrg, "", "", False)
                    End With
                Catch ex As Exception
                End Try
                Exit Sub

            Else

                ' SaveData returns True on success, and only then are the organisation, bank and
                ' revision records written.
                If FVUImportObj.SaveData(My.Settings.gCurrentUserID, pbr, Month) Then
                    savethroughOrgMaster()
                    Dim dtbsrCode As New DataTable
                    ' The deposit table depends on the file's year, so 2013 and later read
                    ' HeadentryTaxDeposit2013.
                    If FVUImportObj.FileFinYear >= 2013 Then
                        dtbsrCode = ClsDLDataManager.getTable("Select distinct BSRCode  from HeadentryTaxDeposit2013 where orgid = '" & Replace(FVUImportObj.G_OrgID.ToString(), "'", "''") & "'")
                    Else
                        dtbsrCode = ClsDLDataManager.getTable("Select distinct BSRCode  from HeadentryTaxDeposit where orgid = '" & Replace(FVUImportObj.G_OrgID.ToString(), "'", "''") & "'")
                    End If
                    ' Each distinct deposit BSR code missing from OrgBankDetails for this
                    ' organisation is added with a fresh GUID row id, so re-importing does not
                    ' duplicate existing codes.
                    If dtbsrCode.Rows.Count > 0 Then
                        For Brsrow As Integer = 0 To dtbsrCode.Rows.Count - 1 Step 1
                            Dim qrbsr = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & Replace(FVUImportObj.G_OrgID.ToString(), "'", "''") & "' and BSRCode = '" & Replace(dtbsrCode.Rows(Brsrow)("BSRCode").ToString(), "'", "''") & "'")
                            If Len(qrbsr) < 1 Then
                                ClsDLDataManager.executequery("Insert into OrgBankDetails(OrgID,BSRCode,RowID)Values('" & Replace(FVUImportObj.G_OrgID.ToString(), "'", "''") & "','" & Replace(dtbsrCode.Rows(Brsrow)("BSRCode").ToString(), "'", "''") & "','" & Guid.NewGuid().ToString & "')", True)
                            End If
                        Next
                    End If
                    '-------------------------------------Code of revision(1)Start-----------------------------------------------------------------------------------
                    Dim Org_ID As String = ""
                    ' gCurrentOrgID was just set by savethroughOrgMaster, so the revision record
                    ' is written against the resolved organisation.
                    Org_ID = My.Settings.gCurrentOrgID
                    If Org_ID <> "" Then
                        ' Filing dates are normalised to dd/MMM/yyyy, and a date that cannot be
                        ' parsed falls back to today.
                        Try
                            sOFilingDate = Format(CDate(sOFilingDate), "dd/MMM/yyyy")
                        Catch ex As Exception
                            sOFilingDate = Format(CDate(System.DateTime.Now.ToShortDateString), "dd/MMM/yyyy")
                        End Try
                        Try
                            sPFilingDate = Format(CDate(sPFilingDate), "dd/MMM/yyyy")
                        Catch ex As Exception
                            sPFilingDate = Format(CDate(System.DateTime.Now.ToShortDateString), "dd/MMM/yyyy")
                        End Try

                        ' Records the receipt numbers and filing dates of this return.
                        ' CheckImportsFileExits queries this table to detect a repeat import.
                        ClsDLDataManager.executequery("Insert into TDSRevisedDataFile values('" & Replace(Org_ID.ToString(), "'", "''") & "','" & FVUImportObj.Orgname.ToString().Replace("'", "''") & "'," & CInt(FVUImportObj.FileFinYear) & ",'" & Replace(FVUImportObj.FileQuarter.ToString(), "'", "''") & "','" & Replace(FVUImportObj.formcode.ToString(), "'", "''") & "','" & Replace(FVUImportObj.tan.ToString(), "'", "''") & "',1,'" & Replace(ORIGNALrrr, "'", "''") & "','" & Replace(PREVIOUSrrr, "'", "''") & "','" & sOFilingDate & "','" & sPFilingDate & "')", True)
                    Else
                        ShowMessage("Error in Import file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    End If
                    '-------------------------------------Code of revision(1)END-----------------------------------------------------------------------------------
                    ShowMessage("File has been imported Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Me.BtnClose.Enabled = True
                    ' The connection is closed and reopened after the bulk save, and the progress
                    ' bar is reset.
                    ClsDLDataManager.close_connect(True)
                    ClsDLDataManager.open_connect()
                    pbr.Value = 0
                    Me.Close()
                    Me.Dispose()
                    Try
                        With fTab
                            fillRaddataGridView(.DgvOrg, "", "", False)
                        End With
                    Catch ex As Exception
                    End Try
                Else

                    FrmProgress.Close() '---28/04/2021
                    ShowMessage("Error in Import", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)

                End If
                ' The import panel is hidden on both success and failure, and errors from the
                ' dialog are ignored.
                Try

                    If Dialog2.Visible = True Then
                        Dialog2.pnlImportFVU.Visible = False
                    End If
                Catch ex As Exception

                End Try

                Clslogger.LogInfo("saving completed fvu file data --> " & Now())
                Me.BtnClose.Enabled = True

            End If
        Catch ex As Exception
            Me.BtnClose.Enabled = True
            FrmProgress.Close()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Resolves which organisation id the import uses by TAN. An existing OrgTDSDetail row wins and
    ''' is pushed into FVUImportObj.G_OrgID; otherwise the id from the file is kept. Either way the
    ''' id is saved to settings before frmOrganizationInfo.SaveForFVU runs. With ImportExcel the
    ''' connection is reset before and closed after.
    ''' </summary>
    Private Sub savethroughOrgMaster(Optional ImportExcel As Boolean = False)
        If ImportExcel = True Then
            ClsDLDataManager.close_connect(True)
            ClsDLDataManager.open_connect()
        End If
        Dim qr As String = ""
        qr = ClsDLDataManager.GetScalarValue("Select orgid from OrgTDSDetail where Tan='" & Replace(OrgTanrrr.ToString, "'", "''") & "' ")
        If qr = "" Then
            My.Settings.gCurrentOrgID = FVUImportObj.G_OrgID
            My.Settings.Save()
        Else
            FVUImportObj.G_OrgID = qr.ToString()
            My.Settings.gCurrentOrgID = qr.ToString()
            My.Settings.Save()
        End If

        ' The organisation form is shown minimised and then hidden, so SaveForFVU runs on a loaded
        ' form without it appearing.
        frmOrganizationInfo.WindowState = FormWindowState.Minimized
        frmOrganizationInfo.Show()
        frmOrganizationInfo.Visible = False
        frmOrganizationInfo.SaveForFVU()
        If ImportExcel = True Then
            ClsDLDataManager.close_connect(True)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the import should proceed. An unknown TAN returns True at once, with no
    ''' cleanup. For a known TAN the current org id becomes the revised-org id for this quarter and
    ''' year if one exists, else the main one. The method then looks for an earlier import of the
    ''' same return.
    ''' </summary>
    Private Function CheckImportsFileExits() As Boolean
        Dim flag As Boolean = False
        ClsDLImportFvu.IsOrgExistRevised = False
        Dim qr As String = ""
        gCurrentTaNNo = ""
        qr = ClsDLDataManager.GetScalarValue("Select orgid from OrgTDSDetail where Tan='" & Replace(OrgTanrrr.ToString, "'", "''") & "' ")
        If qr <> "" Then
            Dim qr2 As String = ""
            qr2 = ClsDLDataManager.GetScalarValue("Select orgid from OrgTDSDetailRevised where Tan='" & Replace(OrgTanrrr.ToString, "'", "''") & "' and Quarter=" & CInt(QuarterARR) & " and Finyear=" & CInt(sRFinyear) & " ")
            If qr2 <> "" Then
                My.Settings.gCurrentOrgID = qr2.ToString()
                My.Settings.Save()

            Else
                My.Settings.gCurrentOrgID = qr.ToString()
                My.Settings.Save()
            End If
        Else
            If qr = "" Then
                flag = True
                Return flag
            End If
        End If

        gCurrentFinyear = sRFinyear

        GlobalRevisedFunction.StrCmbFormCode = SFormCode

        GlobalRevisedFunction.RevisedQtr = QuarterARR
        Dim str4 As String = ""

            str4 = " Select OrgDate, PrevDate,RegularAcknowNo , PreviousAcknowNO , Quarter from  TDSRevisedDataFile  "

        ' The quarter number is prefixed with Q, e.g. 3 becomes 'Q3'. Orgid here is the main
        ' OrgTDSDetail id held in qr, not the revised one.
        str4 = str4 & " where Orgid='" & Replace(qr, "'", "''") & "' and FinYear =" & CInt(gCurrentFinyear) & " and Quarter = 'Q" & Replace(CStr(QuarterARR), "'", "''") & "' "
        ' The original filing date is sent as MM/dd/yyyy text and converted by the database for
        ' the equality test.
        str4 = str4 & " and FormCode='" & Replace(SFormCode, "'", "''") & "' and TanNo='" & Replace(OrgTanrrr.ToString, "'", "''") & "' and orgdate=CONVERT(datetime, '" & Format(CDate(sOFilingDate), "MM/dd/yyyy") & "', 120) "

        Dim dr As OleDb.OleDbDataReader
        dr = ClsDLDataManager.getDataReader(str4)
        Try
            ' Only the first matching row is read.
            dr.Read()
            If dr.HasRows Then
                GlobalRevisedFunction.StrCmbFormCode = SFormCode
                GlobalRevisedFunction.RevisedQtr = QuarterARR
                GlobalRevisedFunction.sRevisedAckno = dr.Item(2).ToString
                GlobalRevisedFunction.sPreviousAckno = dr.Item(3).ToString
                Dim qtr As String = ""
                qtr = "Q" & QuarterARR
                Dim dtPrevevious As Date
                ' The previous filing date comes from sPFilingDate. If that cannot be parsed, the
                ' row's own PrevDate is used, so that part of the later test then always matches.
                Try
                    dtPrevevious = Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(sPFilingDate)))
                Catch ex As Exception
                    dtPrevevious = Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(dr(1).ToString)))
                End Try


                '' 29/04/2021
                If dr.Item(4).ToString() = qtr And CDate(Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(sOFilingDate)))) = CDate(Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(dr.Item(0).ToString)))) And dtPrevevious = Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(dr.Item(1).ToString))) Then
                    GlobalRevisedFunction.sRevisedAckno = dr.Item(2).ToString
                    Dim res As DialogResult = ShowMessage("This file is already imported " & vbCrLf & vbCrLf & "Do you want to import again", MessageBoxButtons.YesNo, sProdName)
                    If res = DialogResult.Yes Then
                        Dim rr As DialogResult = ShowMessage("It will delete your previous file and import it again", MessageBoxButtons.OKCancel, sProdName)
                        If rr = DialogResult.OK Then
                            ' After Yes and OK the old data for this organisation, quarter, year,
                            ' form, TAN and date is deleted. IsOrgExistRevised then marks the
                            ' re-import. If the user cancels or the cleanup fails, the method ends
                            ' with False without closing the form.
                            If GlobalRevisedFunction.CleanTDSFileDatabase(My.Settings.gCurrentOrgID, QuarterARR, gCurrentFinyear, SFormCode, OrgTanrrr.ToString(), Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(sOFilingDate)))) = True Then
                                ClsDLImportFvu.IsOrgExistRevised = True
                                flag = True
                                Return flag
                            End If
                        End If
                    Else
                        ' Declining re-import closes the form and returns False.
                        Me.Close()
                        TabParentFormatSettings()
                        flag = False
                        ClsDLImportFvu.IsOrgExistRevised = False
                        Return flag
                    End If
                Else
                    ' A row with a different quarter or dates also closes the form and blocks the
                    ' import.
                    Me.Close()
                    TabParentFormatSettings()
                    flag = False
                    ClsDLImportFvu.IsOrgExistRevised = False
                    Return flag
                End If
            Else
                ' With no earlier row, matching data is still cleaned, the result is ignored, and
                ' the import proceeds.
                If GlobalRevisedFunction.CleanTDSFileDatabase(My.Settings.gCurrentOrgID, QuarterARR, gCurrentFinyear, SFormCode, OrgTanrrr.ToString(), Trim(GlobalRevisedFunction.FormatDate_ddmmyyyy(CDate(sOFilingDate)))) = True Then
                End If
                flag = True
            End If
        Catch ex As Exception
            ' Any error is shown and the flag keeps its value so far, normally False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
        End Try

        Return flag
    End Function
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Counts timer ticks in iTime.
        iTime += 1
    End Sub
End Class
