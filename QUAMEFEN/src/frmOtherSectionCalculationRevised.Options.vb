' Wraps two shared helpers so the form can show or hide its option texts and switch option pages.
' The options button handler brings the option panel to the front and disables the rate and
' command bar controls, then fills the panel for the selected section. For 193 and 194C it lays
' out two or three label and radio rows itself and fills the labels from that section's master
' row.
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
    ' Opens the options panel of the chosen section (the sections for which
    ' cmbOtherSectionCode_SelectedIndexChanged shows this button), as frmOtherSectionCalculation2013Revised does.
    Private Sub btnOtherSelOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtherSelOption.Click
        Try
            GroupBox1.SendToBack()
            pnl193OptionSelect.BringToFront()
            pnl193OptionSelect.Visible = True
            grpOtherRateTaxDeduction.Enabled = False
            RadCommandBar1.Enabled = False
            ' Codes with no case here still get the panel shown and the other controls disabled,
            ' with nothing filled in.
            Select Case cmbOtherSectionCode.Text
                Case "195"
                    Sec195First()
                    ' Sec195First runs first, and btnIncrease's click is raised only when I195Var
                    ' is 2.
                    If I195Var = 2 Then btnIncrease.PerformClick()
                Case "194I"
                    I1941()
                Case "K"
                    KTCSK()
                Case "193", "194C"
                    ControlInVisible()
                    pnl193OptionSelect.Location = New Point(178, 41)
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True
                    ' For 194C the third row shows and Label19 takes SectionText2. For 193,
                    ' Label20 and RadioButton3 stay hidden and Label19 takes SectionText4.
                    Dim three As Boolean = (cmbOtherSectionCode.Text = "194C")
                    For Each c As Control In New Control() {Label18, Label19, RadioButton1, RadioButton2}
                        c.Visible = True
                    Next
                    Label20.Visible = three : RadioButton3.Visible = three
                    Label18.Location = New Point(20, 35) : Label18.Size = New Size(250, 20)
                    Label19.Location = New Point(20, 55) : Label19.Size = New Size(250, 20)
                    Label20.Location = New Point(20, 75) : Label20.Size = New Size(250, 20)
                    RadioButton1.Location = New Point(300, 35)
                    RadioButton2.Location = New Point(300, 55)
                    RadioButton3.Location = New Point(300, 75)
                    tlslblSectionNo.Text = "Section " & cmbOtherSectionCode.Text
                    tlslblSectionName.Text = IIf(three, "(Payment to a resident contractor/sub-contractor)", "(Interest On securities To a resident)")
                    Dim rd As OleDb.OleDbDataReader = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", cmbOtherSectionCode.Text, "", "", "", "", False, ""))
                    ' Only the first returned row is used. With no row, the labels keep their
                    ' previous text.
                    If rd.Read() Then
                        Label18.Text = Convert.ToString(rd("SectionText1"))
                        Label19.Text = Convert.ToString(rd(IIf(three, "SectionText2", "SectionText4")))
                        If three Then Label20.Text = Convert.ToString(rd("SectionText3"))
                    End If
                    rd.Close()
            End Select
        Catch ex As Exception
            ' On failure, getErrorMsg is called and the exception is logged. Changes made before
            ' the failure, such as the disabled controls, stay in place.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
End Class
