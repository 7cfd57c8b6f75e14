' Runs the checks that come before generating a revised return, then hands off either to the
' correction summary form or straight to file generation. generatefile first requires country
' names for the deductor and the responsible person in later financial years, then loads the batch
' sequence into the shared strArr. For a non-cancellation revision, it warns about deductees with
' invalid PANs and stops when there are no batches; otherwise it shows the correction summary.
' When CancelFlagRevised is set, it skips those checks and calls generatefilenew. Option Compare
' Text makes every string comparison here case-insensitive, including the flag checks.
Option Compare Text
Imports System.IO
Imports TaxManReports
Imports LicenseModule
Imports System.EventArgs
Imports System.IO.Compression
Imports DataAccessLayer
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports GenerateFileM_24Q
Imports System.Web
Imports Newtonsoft.Json
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Net.Http.Headers
Imports System.Data.SqlClient
Imports GenricClass
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports System.Windows.Forms
Imports ExcelLib
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports QUAMEFEN.modTinCred
Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Create27AReports(ByVal filepath As String, ByVal noDeduc As Double, ByVal TaxDeposit As Double, ByVal taxDedu As Double, ByVal amtPaid As Double, ByVal noDeduc_C2 As Double, ByVal TaxDeposit_C2 As Double, ByVal taxDedu_C2 As Double, ByVal amtPaid_C2 As Double, ByVal noDeduc_C5 As Double, ByVal TaxDeposit_C5 As Double, ByVal taxDedu_C5 As Double, ByVal amtPaid_C5 As Double, ByVal noDeduc_C3 As Double, ByVal TaxDeposit_C3 As Double, ByVal taxDedu_C3 As Double, ByVal amtPaid_C3 As Double, ByVal noDeduc_C4 As Double, ByVal TaxDeposit_C4 As Double, ByVal taxDedu_C4 As Double, ByVal amtPaid_C4 As Double, ByVal noDeduc_C9 As Double, ByVal TaxDeposit_C9 As Double, ByVal taxDedu_C9 As Double, ByVal amtPaid_C9 As Double, ByVal sSor1 As String, ByVal sSor5 As String, ByVal sSor2 As String, ByVal sSor3 As String, ByVal sSor4 As String, ByVal sSor9 As String)

    End Sub


    'need to check invalid PanDetails
    Private Function checkinvalidpan() As Boolean

        checkinvalidpan = False
        Dim iCount As Integer = 0
        ' Counts this organisation's deductees in RevisedQtr whose PAN is flagged invalid
        ' (Panvalidflag=0) and not marked 'PU'; a count of 3 returns True and a count of 0 returns
        ' False.
        iCount = CInt(ClsDLDataManager.GetScalarValue("Select count(*) from DeducteeMasterRevised where orgid='" & My.Settings.gCurrentOrgID.ToString() & "' and Panvalidflag=0 and Panupdateflag<>'PU' and Quarter=" & CStr(RevisedQtr) & " "))
        If iCount > 0 Then
            checkinvalidpan = True
        Else
            checkinvalidpan = False
        End If

        Return checkinvalidpan
    End Function

    Public Sub generatefile()
        'Check Deductor and Responsible Person Country Name empty or not from FY 25-26
        If gCurrentFinyear >= 2026 Then
            Dim sCountryNameDed As String = ClsDLDataManager.GetScalarValue(String.Format("SELECT CountryName FROM OrganizationMasterRevised WHERE OrgId='{0}'", My.Settings.gCurrentOrgID.ToString()))
            Dim sCountryNameRespPer As String = ClsDLDataManager.GetScalarValue(String.Format("SELECT CountryName FROM OrgAuthorisedPersonsRevised WHERE OrgId='{0}'", My.Settings.gCurrentOrgID.ToString()))
            ' A blank or whitespace-only country name in either table stops generation before any
            ' batch work, so the user must save corrected details and run it again.
            If (sCountryNameDed.Trim() = "" Or sCountryNameRespPer.Trim() = "") Then
                ShowMessage("Please check the Deductor/Responsible Person Country Name, make the necessary correction, and save the updated details.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        End If

        ' "Y Cancel Return" ticked on ReturnType: the cancellation is confirmed before generation.
        If CancelFlag = "Y" Then Cancelationfile()
        ' strArr is shared form state, and its count decides whether there is any correction data
        ' to summarise.
        strArr = GetBatchSequence()
        Dim iTotbatch As String
        iTotbatch = strArr.Count.ToString
        ' Because of Option Compare Text, a lowercase "y" also counts as the cancellation flag
        ' here.
        If Not CancelFlagRevised = "Y" Then

            If checkinvalidpan() = True Then
                ' Answering Yes continues despite the invalid PANs; answering No opens the PAN
                ' information form and abandons generation.
                If ShowMessage("In your file PanNo invalid" & vbCrLf & "Do you want Generate return", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.No Then
                    ShowMyForm(frmPaninfo, True)
                    Exit Sub
                End If
            End If
            If strArr.Count > 0 Then
            Else
                ShowMessage("No Correction Data Found .....", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ' The page is re-enabled so it stays usable after this early exit.
                RadPageViewPage1.Enabled = True
                Exit Sub
            End If
            ' The summary form receives this form as iFrm before it is shown.
            FrmCurrectionSummary.iFrm = Me
            ShowMyForm(FrmCurrectionSummary, True)
        Else
            ' Cancellation revisions skip the PAN and empty-batch checks and go straight to
            ' generatefilenew with GenFlagContinue set.
            GenFlagContinue = True
            generatefilenew()
        End If
    End Sub
End Class
