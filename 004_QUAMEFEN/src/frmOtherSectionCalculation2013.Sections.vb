Option Compare Text

' First page of the section 195 options and the option panel helpers, shared with the other transaction forms (modCommon).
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

    Sub Sec195First()
        ShowSec195FirstPage(Me, tlslblSectionNo, tlslblSectionName)
    End Sub

    Sub RearrangeSerialNumbers(ByVal firstIndex As Integer, ByRef serials As String)
        RenumberOptionSerials(pnl193OptionSelect, firstIndex, serials)
    End Sub
End Class
