' Decides how revised-return file generation goes on for the current organisation. generatefile
' fills the shared strArr from GetBatchSequence. Unless CancelFlagRevised is Y, it uses
' checkinvalidpan to warn about deductees with unvalidated PANs and then opens the correction
' summary. When the flag is Y, it sets GenFlagContinue and hands off to generatefilenew. Text
' comparison mode makes the flag test case-insensitive, so "y" is treated like "Y".
Option Compare Text

Imports System.Text.Encoding
Imports System.IO
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls

Partial Public Class frmRevisedMaster
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Create27AReports(ByVal filepath As String, ByVal noDeduc As Double, ByVal TaxDeposit As Double, ByVal taxDedu As Double, ByVal amtPaid As Double, ByVal noDeduc_C2 As Double, ByVal TaxDeposit_C2 As Double, ByVal taxDedu_C2 As Double, ByVal amtPaid_C2 As Double, ByVal noDeduc_C5 As Double, ByVal TaxDeposit_C5 As Double, ByVal taxDedu_C5 As Double, ByVal amtPaid_C5 As Double, ByVal noDeduc_C3 As Double, ByVal TaxDeposit_C3 As Double, ByVal taxDedu_C3 As Double, ByVal amtPaid_C3 As Double, ByVal noDeduc_C4 As Double, ByVal TaxDeposit_C4 As Double, ByVal taxDedu_C4 As Double, ByVal amtPaid_C4 As Double, ByVal noDeduc_C9 As Double, ByVal TaxDeposit_C9 As Double, ByVal taxDedu_C9 As Double, ByVal amtPaid_C9 As Double, ByVal sSor1 As String, ByVal sSor5 As String, ByVal sSor2 As String, ByVal sSor3 As String, ByVal sSor4 As String, ByVal sSor9 As String)

    End Sub
    ''' <summary>
    ''' Returns True when at least one DeducteeMasterRevised row of the current organisation has
    ''' Panvalidflag 0 and a Panupdateflag other than PU.
    ''' </summary>
    Private Function checkinvalidpan() As Boolean
        checkinvalidpan = False
        Dim count As Integer = 0
        count = GetScalarValue("Select count(*) from DeducteeMasterRevised where orgid='" & My.Settings.gCurrentOrgID.ToString & "' and Panvalidflag=0 and Panupdateflag<>'PU'")
        If count > 0 Then
            checkinvalidpan = True
        Else
            checkinvalidpan = False
        End If
        Return checkinvalidpan
    End Function
    Private Sub generatefile()



        Dim str1 As String
        System.Threading.Thread.Sleep(1000)


        ' GetBatchSequence runs before the flag test, so strArr is refreshed on both branches.
        strArr = GetBatchSequence()
        str1 = strArr.Count.ToString
        If CancelFlagRevised <> "Y" Then

            If checkinvalidpan() Then
                ' Answering No opens frmPaninfo and leaves without showing the summary. Answering
                ' Yes falls through to the batch check.
                If ShowMessage("In your file PanNo invalid" & vbCrLf & "Do you want Generate return", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                    ShowMyForm(frmPaninfo)
                    Exit Sub
                End If
            End If

            ' An empty batch sequence means there are no corrections to summarise.
            If strArr.Count > 0 Then
                ShowMyForm(FrmCurrectionSummary)
            Else
                ShowMessage("No Correction Data Found .....", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            End If

        Else
            ' The flag is set before the call, so it is already True while generatefilenew runs.
            GenFlagContinue = True
            generatefilenew()
        End If
    End Sub

End Class
