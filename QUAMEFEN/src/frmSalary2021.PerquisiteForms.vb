' Handles the perquisite and retirement-benefit commands on the salary form. Each button, and the
' label beside it, hands the relevant dataset to ClsDLDataManager.SaveDS, opens a modal detail
' dialog, disposes it and reruns frmSalary2021_Load so the form reflects what the dialog changed.
' Mouse-move handlers on the allowance, perquisite and retirement panels let a left-button drag
' move the window through a Win32 caption-hit message, and on every move they rewire hover styling
' onto the panel's labels. Three delete commands ask twice before clearing all allowance,
' perquisite or retirement data for the current SalaryObject.Salaryid, then reload. The Shown
' handler raises IsSalaryFormShown once the form is first displayed, and Option Compare Text makes
' the label-name comparisons below case-insensitive.
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

#Region "Client form move without title bar"
#End Region
#Region "Commands"
#Region "Perquisites"
    ''' <summary>
    ''' Each perquisite handler has two event sources, the button and its label, so clicking the
    ''' caption text acts exactly like the button. SaveDS runs first so the current perquisite
    ''' dataset is passed on before the dialog opens and before the reload rebuilds the form's
    ''' state.
    ''' </summary>
    Private Sub btnPerquisiteLeaveTravelConcession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteLeaveTravelConcession.Click, Label67.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmLeaveTravelConcession As New frmLeaveTravelConcessionPerquisite
        frmLeaveTravelConcession.MaximizeBox = False
        ' ShowDialog blocks here until the user closes the dialog, so the Dispose and reload below
        ' run only afterwards. A form shown modally is hidden, not disposed, when it closes, hence
        ' the explicit Dispose.
        frmLeaveTravelConcession.ShowDialog()
        frmLeaveTravelConcession.Dispose()
        ' Rerunning the Load handler refreshes this form after the dialog. The click's sender and
        ' arguments are passed through rather than the form itself, so Load must not rely on
        ' sender being Me.
        Call frmSalary2021_Load(sender, e)
    End Sub
    ''' <summary>
    ''' Same save, modal dialog, dispose and reload sequence as the other dialog commands, here also
    ''' wired to Label71.
    ''' </summary>
    Private Sub btnPerquisiteUseOfMovableAsset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteUseOfMovableAsset.Click, Label71.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmUseOfMovableAsset As New frmUseOfMovableAssetPerquisite
        frmUseOfMovableAsset.MaximizeBox = False
        frmUseOfMovableAsset.ShowDialog()
        frmUseOfMovableAsset.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnPerquisiteMovableAsset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteMovableAsset.Click, Label72.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmMovableAssetSoldByEmployer As New frmMovableAssetSoldByEmployerPerquisite
        frmMovableAssetSoldByEmployer.MaximizeBox = False
        frmMovableAssetSoldByEmployer.ShowDialog()
        frmMovableAssetSoldByEmployer.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnPerquisiteMedicalIndia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteMedicalIndia.Click, Label73.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmMedicalFacilityIndia As New frmMedicalFacilityIndiaPerquisite
        frmMedicalFacilityIndia.MaximizeBox = False
        frmMedicalFacilityIndia.ShowDialog()
        frmMedicalFacilityIndia.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    ''' <summary>
    ''' Label75 doubles as the trigger for the car dialog. Label numbers do not follow the order of
    ''' these handlers (Label74 belongs to the outside-India medical command), so check the Handles
    ''' clause before rewiring a label.
    ''' </summary>
    Private Sub btnPerquisiteCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteCar.Click, Label75.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmMotorCar As New frmMotorCarPerquisite
        frmMotorCar.MaximizeBox = False
        frmMotorCar.ShowDialog()
        frmMotorCar.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnPerquisiteMedicalOutsideIndia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteMedicalOutsideIndia.Click, Label74.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmMedicalFacilityOutsideIndia As New frmMedicalFacilityOutsideIndiaPerquisite
        frmMedicalFacilityOutsideIndia.MaximizeBox = False
        frmMedicalFacilityOutsideIndia.ShowDialog()
        frmMedicalFacilityOutsideIndia.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnPerquisiteLunchRefreshment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteLunchRefreshment.Click, Label78.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmLunchRefreshment As New frmLunchRefreshmentPerquisite
        frmLunchRefreshment.MaximizeBox = False
        frmLunchRefreshment.ShowDialog()
        frmLunchRefreshment.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnPerquisiteFreeTransport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteFreeTransport.Click, Label77.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmFreeTransport As New frmFreeTransportPerquisite
        frmFreeTransport.MaximizeBox = False
        frmFreeTransport.ShowDialog()
        frmFreeTransport.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnPerquisiteTravelTourAccomodation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteTravelTourAccomodation.Click, Label79.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmTravellingTouring As New frmTravellingTouringPerquisite
        frmTravellingTouring.MaximizeBox = False
        frmTravellingTouring.ShowDialog()
        frmTravellingTouring.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    ''' <summary>
    ''' A left-button move releases the mouse capture the panel holds. It then sends the form a
    ''' non-client left-button-down with hit-test value 2, the caption area, so Windows drags the
    ''' borderless window as if by its title bar.
    ''' </summary>
    Private Sub pnlAllowances_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlAllowances.MouseMove
        If e.Button = MouseButtons.Left Then
        ReleaseCapture()
        SendMessage(Handle, WM_NCLBUTTONDOWN, 2, 0)
        End If
        ' Called on every move, button pressed or not, so the hover wiring is refreshed whenever
        ' the pointer crosses the panel.
        pnlAllowances_MouseMove()
    End Sub
    ''' <summary>
    ''' Child controls raise their own MouseMove rather than the panel's, so this attaches the
    ''' panel's full handler to each direct child, and dragging from any child moves the window too.
    ''' Controls nested inside a child are not reached.
    ''' </summary>
    Public Sub AddMouseMoveHandlerAllowances()
        For Each c As Control In pnlAllowances.Controls
            AddHandler c.MouseMove, AddressOf pnlAllowances_MouseMove
        Next
    End Sub
    ''' <summary>
    ''' Unlike the allowance version, this attaches the parameterless pnlPerquisite_MouseMove
    ''' through VB's relaxed delegate conversion. Moving over a child therefore only refreshes the
    ''' hover wiring and does not drag the window.
    ''' </summary>
    Public Sub AddMouseMoveHandlerPerquisite()

        For Each c As Control In PerquisitePanel.Controls
            AddHandler c.MouseMove, AddressOf pnlPerquisite_MouseMove
        Next
    End Sub
    ''' <summary>
    ''' Same as AddMouseMoveHandlerPerquisite, for the retirement tab: children get hover wiring but
    ''' not the drag.
    ''' </summary>
    Public Sub AddMouseMoveHandlerRetirement()
        For Each c As Control In tabRetirement.Controls
            AddHandler c.MouseMove, AddressOf pnlRetirement_MouseMove
        Next
    End Sub
    Private Sub pnlAllowances_MouseMove()
        Control.MousePosition.Offset(mouse_offset.X, mouse_offset.Y)
        ' Removing before adding keeps exactly one copy of each handler per control even though
        ' this runs on every mouse move; RemoveHandler on a delegate not yet attached does
        ' nothing. Every direct child is wired here, not only labels.
        For Each c As Control In pnlAllowances.Controls
            RemoveHandler c.MouseEnter, AddressOf Command1_MouseEnter
            RemoveHandler c.MouseLeave, AddressOf Command1_MouseLeave
            AddHandler c.MouseEnter, AddressOf Command1_MouseEnter
            AddHandler c.MouseLeave, AddressOf Command1_MouseLeave
        Next
    End Sub
    ''' <summary>
    ''' Hover highlight: blue, bold 9-point text in the label's existing font family. The cast
    ''' throws for any sender that is not a Label, such as non-label children of pnlAllowances, and
    ''' the empty Catch turns that into no change.
    ''' </summary>
    Private Sub Command1_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        Try
            CType(sender, Label).ForeColor = Color.Blue
            CType(sender, Label).Font = New Font(CType(sender, Label).Font.Name, 9, FontStyle.Bold)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Restores black, regular 8.2-point text when the pointer leaves. A label whose designer font
    ''' had another size ends at 8.2 points after its first hover, not at its original size.
    ''' </summary>
    Private Sub Command1_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        Try
            CType(sender, Label).ForeColor = Color.Black
            CType(sender, Label).Font = New Font(CType(sender, Label).Font.Name, 8.2F, FontStyle.Regular)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub pnlPerquisite_MouseMove()
        Control.MousePosition.Offset(mouse_offset.X, mouse_offset.Y)
        For Each c As Control In PerquisitePanel.Controls
            If TypeOf c Is Label Then
                ' Label80, Label86 and Label103 keep their normal cursor while the other labels
                ' get the hand cursor. Every label in the panel, these three included, still
                ' receives the hover colour and font. With Option Compare Text the name match
                ' ignores case.
                If c.Name <> "Label80" And c.Name <> "Label86" And c.Name <> "Label103" Then
                    c.Cursor = Cursors.Hand
                End If
                RemoveHandler c.MouseEnter, AddressOf Command1_MouseEnter
                RemoveHandler c.MouseLeave, AddressOf Command1_MouseLeave
                AddHandler c.MouseEnter, AddressOf Command1_MouseEnter
                AddHandler c.MouseLeave, AddressOf Command1_MouseLeave
            End If
        Next
    End Sub
    Private Sub pnlRetirement_MouseMove()
        Control.MousePosition.Offset(mouse_offset.X, mouse_offset.Y)
        For Each c As Control In tabRetirement.Controls
            If TypeOf c Is Label Then
                ' Label98 alone keeps its default cursor on the retirement tab; it still gets the
                ' hover styling.
                If c.Name <> "Label98" Then
                    c.Cursor = Cursors.Hand
                End If
                RemoveHandler c.MouseEnter, AddressOf Command1_MouseEnter
                RemoveHandler c.MouseLeave, AddressOf Command1_MouseLeave
                AddHandler c.MouseEnter, AddressOf Command1_MouseEnter
                AddHandler c.MouseLeave, AddressOf Command1_MouseLeave
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same drag-then-rewire pattern as the allowance panel, applied to the retirement tab itself.
    ''' </summary>
    Private Sub tabRetirement_MouseMove(sender As Object, e As MouseEventArgs) Handles tabRetirement.MouseMove
        If e.Button = MouseButtons.Left Then
        ReleaseCapture()
        SendMessage(Handle, WM_NCLBUTTONDOWN, 2, 0)
        End If
        pnlRetirement_MouseMove()
    End Sub
    ''' <summary>
    ''' Same pattern for the perquisite panel: hit-test value 2 marks the press as being on the
    ''' caption, then the labels are rewired.
    ''' </summary>
    Private Sub PerquisitePanel_MouseMove(sender As Object, e As MouseEventArgs) Handles PerquisitePanel.MouseMove
        If e.Button = MouseButtons.Left Then
        ReleaseCapture()
        SendMessage(Handle, WM_NCLBUTTONDOWN, 2, 0)
        End If
        pnlPerquisite_MouseMove()
    End Sub
    ''' <summary>
    ''' Like the other perquisite commands, this saves only DSSalaryPerquisite, so the retirement
    ''' dataset is not passed to SaveDS here.
    ''' </summary>
    Private Sub btnPerquisiteClubFacility_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteClubFacility.Click, Label82.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmClubFacility As New frmClubFacilityPerquisite
        frmClubFacility.MaximizeBox = False
        frmClubFacility.ShowDialog()
        frmClubFacility.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    ''' <summary>
    ''' Label83 opens this dialog as well as the button.
    ''' </summary>
    Private Sub btnPerquisiteTaxOnPerquisitePaidByEmployer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteTaxOnPerquisitePaidByEmployer.Click, Label83.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmTaxOnPerPaidByEmployer As New frmTaxOnPerPaidByEmployerPerquisite
        frmTaxOnPerPaidByEmployer.MaximizeBox = False
        frmTaxOnPerPaidByEmployer.ShowDialog()
        frmTaxOnPerPaidByEmployer.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnPerquisiteEsop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteEsop.Click, Label84.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmESOP As New frmESOPPerquisite
        frmESOP.MaximizeBox = False
        frmESOP.ShowDialog()
        frmESOP.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnPerquisiteAutomativeConveyance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteAutomativeConveyance.Click, Label76.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmAutomotiveConveyance As New frmAutomotiveConveyancePerquisite
        frmAutomotiveConveyance.MaximizeBox = False
        frmAutomotiveConveyance.ShowDialog()
        frmAutomotiveConveyance.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    ''' <summary>
    ''' The local variable reuses the dialog's type name. In the As New clause the name resolves to
    ''' the type, and in the lines after it the name resolves to the variable.
    ''' </summary>
    Private Sub btnPerquisiteOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteOther.Click, Label85.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmAnyOtherPerquisite As New frmAnyOtherPerquisite
        frmAnyOtherPerquisite.MaximizeBox = False
        frmAnyOtherPerquisite.ShowDialog()
        frmAnyOtherPerquisite.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    ''' <summary>
    ''' Interest-free loan command, also wired to Label70; same save, dialog, dispose and reload
    ''' order.
    ''' </summary>
    Private Sub btnPerquisiteInterestFreeConcessionalLoan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteInterestFreeConcessionalLoan.Click, Label70.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmInterestFreeConcession As New frmInterestFreeConcessionPerquisite
        frmInterestFreeConcession.MaximizeBox = False
        frmInterestFreeConcession.ShowDialog()
        frmInterestFreeConcession.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
#End Region
#Region "Retirement"
    ''' <summary>
    ''' Retirement commands differ from the perquisite ones only in handing
    ''' ClientRetirementDetails.DSSalaryRetirement to SaveDS before their dialog opens.
    ''' </summary>
    Private Sub btnVoluntaryRetirement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoluntaryRetirement.Click, Label99.Click
        ClsDLDataManager.SaveDS(ClientRetirementDetails.DSSalaryRetirement)
        Dim frmVoluntaryRetirement As New frmVoluntaryRetirement
        frmVoluntaryRetirement.MaximizeBox = False
        frmVoluntaryRetirement.ShowDialog()
        frmVoluntaryRetirement.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnGratuity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGratuity.Click, Label94.Click
        ClsDLDataManager.SaveDS(ClientRetirementDetails.DSSalaryRetirement)
        Dim frmGratuity As New frmGratuity
        frmGratuity.MaximizeBox = False
        frmGratuity.ShowDialog()
        frmGratuity.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnUncommutedPension_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUncommutedPension.Click, Label95.Click
        ClsDLDataManager.SaveDS(ClientRetirementDetails.DSSalaryRetirement)
        Dim frmUncommutedPension As New frmUncommutedPension
        frmUncommutedPension.MaximizeBox = False
        frmUncommutedPension.ShowDialog()
        frmUncommutedPension.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnCommutedPension_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommutedPension.Click, Label96.Click
        ClsDLDataManager.SaveDS(ClientRetirementDetails.DSSalaryRetirement)
        Dim frmCommutedPension As New frmCommutedPension
        frmCommutedPension.MaximizeBox = False
        frmCommutedPension.ShowDialog()
        frmCommutedPension.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
#End Region
    ''' <summary>
    ''' Though it sits after the Retirement region, this handler saves DSSalaryPerquisite like the
    ''' perquisite commands, not the retirement dataset.
    ''' </summary>
    Private Sub btnPerquisiteCreditCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerquisiteCreditCard.Click, Label81.Click
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim frmCreditCard As New frmCreditCardPerquisite
        frmCreditCard.MaximizeBox = False
        frmCreditCard.ShowDialog()
        frmCreditCard.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    ''' <summary>
    ''' Leave salary, retrenchment compensation and PF interest save the retirement dataset like the
    ''' handlers in the Retirement region, although they sit outside it.
    ''' </summary>
    Private Sub btnLeaveSalaryReceived_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeaveSalaryReceived.Click, Label97.Click
        ClsDLDataManager.SaveDS(ClientRetirementDetails.DSSalaryRetirement)
        Dim frmLeaveSalaryBenfits As New frmLeaveSalaryBenfits
        frmLeaveSalaryBenfits.MaximizeBox = False
        frmLeaveSalaryBenfits.ShowDialog()
        frmLeaveSalaryBenfits.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnRetrenchmentCompensation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetrenchmentCompensation.Click, Label100.Click
        ClsDLDataManager.SaveDS(ClientRetirementDetails.DSSalaryRetirement)
        Dim frmRetrenchmentCompensation As New frmRetrenchmentCompensation
        frmRetrenchmentCompensation.MaximizeBox = False
        frmRetrenchmentCompensation.ShowDialog()
        frmRetrenchmentCompensation.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    Private Sub btnPFInterest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPFInterest.Click, Label101.Click
        ClsDLDataManager.SaveDS(ClientRetirementDetails.DSSalaryRetirement)
        Dim frmPFInterest As New frmPFInterest
        frmPFInterest.MaximizeBox = False
        frmPFInterest.ShowDialog()
        frmPFInterest.Dispose()
        Call frmSalary2021_Load(sender, e)
    End Sub
    ''' <summary>
    ''' Deletion needs two consecutive Yes answers; a No at either prompt leaves the data alone and
    ''' skips the reload. Load is rerun only after DeleteClientAllAllowanceData has run for the
    ''' current SalaryObject.Salaryid, so the form shows the state after the delete.
    ''' </summary>
    Private Sub btnAllowanceDelete_Click(sender As Object, e As EventArgs) Handles btnAllowanceDelete.Click
        If ShowMessage("Do you want to delete all allowances and associated data?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
            If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                Dim Allowances As New ClsSalaryCalculation.AllowancesCalculation
                Allowances.DeleteClientAllAllowanceData(SalaryObject.Salaryid)
                Call frmSalary2021_Load(sender, e)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same two-step confirmation, calling DeleteClientAllPerquisiteData with the current salary
    ''' id. Unlike the dialog handlers, no SaveDS call precedes the delete or the reload.
    ''' </summary>
    Private Sub PerquisitesDeleteBtn_Click(sender As Object, e As EventArgs) Handles PerquisitesDeleteBtn.Click
        If ShowMessage("Do you want to delete all perquisites and associated data?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
            If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                Dim Perquisites As New ClsSalaryCalculation.Perquisites
                Perquisites.DeleteClientAllPerquisiteData(SalaryObject.Salaryid)
                Call frmSalary2021_Load(sender, e)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Retirement counterpart: a fresh RetirementBenefits object is built on each confirmed click,
    ''' and its delete method receives only the salary id.
    ''' </summary>
    Private Sub btnRetirementDelete_Click(sender As Object, e As EventArgs) Handles btnRetirementDelete.Click
        If ShowMessage("Do you want to delete all retirement benefits and associated data?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
            If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                Dim RetirementBenefits As New ClsSalaryCalculation.RetirementBenefits
                RetirementBenefits.DeleteClientAllRetirementBenefitsData(SalaryObject.Salaryid)
                Call frmSalary2021_Load(sender, e)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shown fires once, after the form is first displayed. Nothing here sets IsSalaryFormShown
    ''' back to False, so the reloads triggered later by dialogs and deletes all run with it True.
    ''' </summary>
    Private Sub frmSalary2021_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        IsSalaryFormShown = True
    End Sub
#End Region

End Class
