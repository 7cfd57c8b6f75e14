Option Compare Text

' First page of the section 195 options and the option panel helpers, as frmOtherSectionCalculation has them.
Partial Public Class frmOtherSectionCalculation2026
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

    Private SaveDataBeforeClosingCydaRaUsers As Boolean = False

    Sub RearrangeSerialNumbers(ByVal firstIndex As Integer, ByRef serials As String)
        RenumberOptionSerials(pnl193OptionSelect, firstIndex, serials)
    End Sub

    ''' <summary>Makes row rowId (1 = first) of the section list the current, selected row.</summary>
    Private Sub SelectRowByRowId(ByVal g As Telerik.WinControls.UI.RadGridView, ByVal rowId As Integer)
        If rowId < 1 OrElse g.Rows.Count < rowId Then Exit Sub
        g.CurrentRow = g.Rows(rowId - 1)
        g.Rows(rowId - 1).IsSelected = True
    End Sub

    ''' <summary>Only one section of the list can be ticked: ticking a row clears the tick of the others.</summary>
    Private Sub HandleCheckboxChange(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs)
        Dim g = CType(sender, Telerik.WinControls.UI.RadGridView)
        If e.ColumnIndex <> 0 OrElse e.RowIndex < 0 OrElse Not CBool(If(e.Value, False)) Then Exit Sub
        For i As Integer = 0 To g.Rows.Count - 1
            If i <> e.RowIndex Then g.Rows(i).Cells(0).Value = False
        Next
    End Sub
End Class
