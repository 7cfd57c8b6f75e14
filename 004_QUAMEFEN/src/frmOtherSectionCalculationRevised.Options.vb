Partial Public Class frmOtherSectionCalculationRevised
    Private Sub ControlVisible()
        ShowOptionTexts(Me, True)
    End Sub
    Private Sub ControlInVisible()
        ShowOptionTexts(Me, False)
        ShowOptionPage(Me, 0)
    End Sub
    Private Sub RadioBFirstVisible()
        ShowOptionPage(Me, 1)
    End Sub
    Private Sub RadioBSecondVisible()
        ShowOptionPage(Me, 2)
    End Sub
End Class
