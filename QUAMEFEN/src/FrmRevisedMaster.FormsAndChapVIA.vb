' Part of the revised master form. It measures the area where child forms go, hosts those forms as
' MDI children sized to that area, and shows or hides the salary-correction menu depending on form
' code and quarter. It records the user's cancellation choice, closes one form hosted in PnlArea,
' and counts and totals Chapter VI-A deduction rows for a salary id from ChapviaDetailsRevised and
' ChapviaCCFDetailsRevised. GetArea must run before ShowMyForm, because ShowMyForm sizes each
' child from ScrWid and ScrHit.
Option Compare Text

Partial Public Class frmRevisedMaster
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Docking the panel to Fill for a moment lets it report the free client size. It is then
    ''' undocked and hidden again so it does not sit over the hosted forms.
    ''' </summary>
    Private Sub GetArea()
        PnlArea.Visible = True
        PnlArea.Dock = DockStyle.Fill
        ScrWid = PnlArea.Width
        ScrHit = PnlArea.Height
        PnlArea.Dock = DockStyle.None
        PnlArea.Visible = False
    End Sub
    ''' <summary>
    ''' Children are compared by caption, ignoring case. Each child met before a match is closed,
    ''' and the loop stops at the match. Example: with children A, B, C and a caption of "b", A is
    ''' closed, B comes to the front and C stays open.
    ''' </summary>
    Private Sub ShowMyForm(ByRef iFrm As System.Windows.Forms.Form)
        Dim ifound As Boolean = False
        For Each frm As Form In Me.MdiChildren
            If frm.Text.ToUpper = iFrm.Text.ToUpper Then
                frm.BringToFront()
                ifound = True
                Exit For
            Else
                Call RemoveSelectionFromButton()
                frm.Close()
            End If
        Next
        ' When a match is found, the existing child is reused and the iFrm passed in is never
        ' shown. With no match, every child has been closed by now.
        If ifound = True Then Exit Sub

        With iFrm
            .MdiParent = Me
            .StartPosition = FormStartPosition.Manual
            .Top = 0
            .Left = 0
            ' The 4-pixel margin keeps the child just inside the area measured by GetArea.
            .Width = ScrWid - 4
            .Height = ScrHit - 4
            .Show()
            .BringToFront()
        End With
    End Sub


    Private Sub SetleftMenuButton()
        RemoveSelectionFromButton()

        ' Because of Option Compare Text, "24Q" matches in any letter case. The salary entries
        ' appear only for that form code in quarter 4.
        If GlobalRevisedFunction.StrCmbFormCode = "24Q" And GlobalRevisedFunction.RevisedQtr = 4 Then
            CorrectionInSalaryDetailToolStripMenuItem.Visible = True
            btnSalary.Visible = True
            ' PnlSetMenu moves below the visible salary button, plus a 3-pixel gap. When the
            ' button is hidden, the panel takes the button's own position instead.
            PnlSetMenu.Top = PnlTopMenuUpper.Top + PnlTopMenuUpper.Height + btnSalary.Height + 3
        Else
            CorrectionInSalaryDetailToolStripMenuItem.Visible = False
            btnSalary.Visible = False
            PnlSetMenu.Top = btnSalary.Top
        End If

    End Sub
    Private Sub Cancelationfile()
        ' Only a Yes answer sets "Y". Any other result stores "N", so the flag is always reset on
        ' each call.
        If ShowMessage("if you want to cancellation of statement ," & vbCrLf & Space(20) & " then press Yes ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
            GlobalRevisedFunction.CancelFlagRevised = "Y"
        Else
            GlobalRevisedFunction.CancelFlagRevised = "N"
        End If
    End Sub

    Sub RemoveSelectionFromButton()
    End Sub
    ''' <summary>
    ''' Only the first control in PnlArea whose name matches one of the listed forms is closed and
    ''' disposed, through that form's default instance. Names not in the list are ignored, and an
    ''' empty panel does nothing.
    ''' </summary>
    Private Sub ClosePreviousOpenForm()
        If PnlArea.Controls.Count > 0 Then
            Dim I As Integer
            For I = 0 To PnlArea.Controls.Count - 1
                If PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmcancellationinfo" Then
                    frmCancellationinfo.Close()
                    frmCancellationinfo.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmchallaninfo" Then
                    frmChallaninfo.Close()
                    frmChallaninfo.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmcreatechallan" Then
                    FrmCreateChallan.Close()
                    FrmCreateChallan.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmorginfo" Then
                    frmOrgInfo.Close()
                    frmOrgInfo.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmdeducteemasterrevised" Then
                    FrmDeducteeMasterRevised.Close()
                    FrmDeducteeMasterRevised.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmothersectioncalculationrevised" Then
                    frmOtherSectionCalculationRevised.Close()
                    frmOtherSectionCalculationRevised.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmtransactioncalrevised" Then
                    frmTransactionCalRevised.Close()
                    frmTransactionCalRevised.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmfiling" Then
                    Frmfiling.Close()
                    Frmfiling.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmpaninfo" Then
                    frmPaninfo.Close()
                    frmPaninfo.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmdeducteeinfo" Then
                    frmDeducteeinfo.Close()
                    frmDeducteeinfo.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmothersectioncalculation2013revised" Then
                    frmOtherSectionCalculation2013Revised.Close()
                    frmOtherSectionCalculation2013Revised.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmothersectioncalculation2026revised" Then
                    frmOtherSectionCalculation2026Revised.Close()
                    frmOtherSectionCalculation2026Revised.Dispose()
                    Exit For
                ElseIf PnlArea.Controls.Item(I).Name.ToString.ToLower = "frmtaxdeposittrial2013revised" Then
                    FrmTaxDepositTrial2013Revised.Close()
                    FrmTaxDepositTrial2013Revised.Dispose()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' This is the class's default property. It returns 0 to 3 by adding one point for each kind of
    ''' row found: any detail row with Sec "Others", any with another Sec, and any CCF row with Sec
    ''' 'Others'. Example: detail rows 80C, 80D and Others with no CCF rows give 1 + 1 + 0 = 2.
    ''' </summary>
    Default Public ReadOnly Property countChapVIARevised(ByVal EmpsalID As String) As Integer
        Get
            Dim retVal As Integer = 0
            Dim myArr() As DataRow = Me.ChapviaDetailsRevised.Select("Salid='" & EmpsalID & "'")

            ' Assigning Nothing to an Integer gives 0, so each kind of row that is absent adds
            ' nothing.
            Dim cOthers As Integer = Nothing
            Dim cINonOthers As Integer = Nothing
            Dim CCFothers As Integer = Nothing

            For I As Integer = 0 To myArr.Length - 1
                If UCase(myArr(I)("Sec").ToString).Equals("OTHERS") Then cOthers = 1
            Next
            For I As Integer = 0 To myArr.Length - 1
                If UCase(myArr(I)("Sec").ToString).Equals("OTHERS") = False Then cINonOthers = 1
            Next


            ' Case in this filter follows the DataTable's CaseSensitive setting, not Option
            ' Compare Text. The UCase tests above follow neither.
            Dim CCFmyArr() As DataRow = Me.ChapviaCCFDetailsRevised.Select("Salid='" & EmpsalID & "' and Sec='Others'")
            If CCFmyArr.Length >= 1 Then
                CCFothers = 1
            End If


            retVal = cOthers + cINonOthers + CCFothers
            Return retVal
        End Get
    End Property

    ''' <summary>
    ''' This sums DeductibleAmtSec over detail rows whose Sec is not 'Others'. Val turns an empty or
    ''' non-numeric cell into 0. The total is not clamped, so it can be negative.
    ''' </summary>
    Public ReadOnly Property SumChapVIANonOthersRevised(ByVal EmpsalID As String) As Double
        Get
            Dim retVal As Double = Nothing
            Dim tot As Double = Nothing
            Dim myArr() As DataRow = Me.ChapviaDetailsRevised.Select("Salid='" & EmpsalID & "' and Sec <> 'Others'")
            For I As Integer = 0 To myArr.Length - 1
                tot += Val(myArr(I)("DeductibleAmtSec").ToString)
            Next
            retVal = tot
            Return retVal
        End Get
    End Property

    ''' <summary>
    ''' Same sum for Sec='Others' rows, but a negative total becomes 0. Example: -500 and 200 give
    ''' -300, which is returned as 0.
    ''' </summary>
    Public ReadOnly Property SumChapVIAOthersRevised(ByVal EmpsalID As String) As Double
        Get
            Dim retVal As Double = Nothing
            Dim tot As Double = Nothing
            Dim myArr() As DataRow = Me.ChapviaDetailsRevised.Select("Salid='" & EmpsalID & "' and Sec='Others'")
            For I As Integer = 0 To myArr.Length - 1
                tot += Val(myArr(I)("DeductibleAmtSec").ToString)
            Next
            retVal = tot
            If retVal < 0 Then retVal = 0.0
            Return retVal
        End Get
    End Property

    ''' <summary>
    ''' This totals 'Others' rows from the CCF table. Unlike SumChapVIAOthersRevised, it keeps a
    ''' negative total.
    ''' </summary>
    Public ReadOnly Property SumChapVIACCFRevised(ByVal EmpsalID As String) As Double
        Get
            Dim retVal As Double = Nothing
            Dim tot As Double = Nothing
            Dim myArr() As DataRow = Me.ChapviaCCFDetailsRevised.Select("Salid='" & EmpsalID & "' and Sec='Others'")
            For I As Integer = 0 To myArr.Length - 1
                tot += Val(myArr(I)("DeductibleAmtSec").ToString)
            Next
            retVal = tot
            Return retVal
        End Get
    End Property

End Class
