Option Compare Text

' First page of the section 195 options and the option panel helpers, as frmOtherSectionCalculation has them.
Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ' Option panel of the section: texts and radios shown or hidden together (see SetOptionControlsVisible).
    Sub ControlVisible()
        SetOptionControlsVisible(Me, True)
    End Sub
    Sub ControlInVisible()
        SetOptionControlsVisible(Me, False)
    End Sub
    Sub RadioBFirstVisible()
        ShowRadioPage(Me, 1)
    End Sub
    Sub RadioBSecondVisible()
        ShowRadioPage(Me, 2)
    End Sub

    ' First page of the section 195 options, laid out as on frmOtherSectionCalculationRevised.
    Sub Sec195First()
        ShowSec195Page(Me, 1)
        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"
    End Sub

    Sub RearrangeSerialNumbers(ByVal firstIndex As Integer, ByRef serials As String)
        RenumberOptionSerials(pnl193OptionSelect, firstIndex, serials)
    End Sub
End Class
