' Wires this form's user actions. The add-row link and Alt+A both bump Counter and add a line, and
' the save button calls SaveData. Each of the 24 menu items finds the matching NOP text box in
' Panel2, saves the perquisite table, opens a modal detail dialog for that item, and then reruns
' the form's Load handler.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer


Partial Public Class frmInterestFreeConcessionPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Form Events..."


#Region "Menu Item Click(s) Events"

    Private Sub AddNewRowLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked

        ' Counter is raised before AddNewLinerFunc runs, so that call sees the new count.
        Counter += 1
        AddNewLinerFunc()
    End Sub

    Private Sub SaveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()

    End Sub

#End Region


    Private Sub MI1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MI1.Click, MI2.Click, MI3.Click, MI4.Click, MI5.Click, MI6.Click, MI7.Click, MI8.Click, MI9.Click, MI10.Click, MI11.Click, MI12.Click, MI13.Click, MI14.Click, MI15.Click, MI16.Click, MI17.Click, MI18.Click, MI19.Click, MI20.Click, MI21.Click, MI22.Click, MI23.Click, MI24.Click
        ' Clicks that arrive before IsFormLoaded is set do nothing.
        If IsFormLoaded = True Then
            ' The item number maps to a text box name, so MI7 becomes NOP7.
            Dim ControlsName As String = "NOP" & sender.name.Replace("MI", "")
            Dim ControlsArr As Object = Panel2.Controls.Find(ControlsName, False)
            Dim TextBoxControl As Control = Nothing
            Dim RowIndex As Integer = 0

            ' Find searches only Panel2's direct children. If there is no single match,
            ' TextBoxControl stays Nothing, the TypeOf test fails, and the click is ignored.
            If ControlsArr.Length = 1 Then
                TextBoxControl = ControlsArr(0)
            End If
            If TypeOf (TextBoxControl) Is RadTextBox Then
                Dim mText As RadTextBox = TextBoxControl
                If mText.Name.Contains("NOP") Then
                    For Each ctrl As Control In Panel2.Controls
                        If ctrl.Visible = True Then
                            If ctrl.Name.Contains("NOP") Then
                                ' RowIndex ends as the number from the last visible NOP control in
                                ' Panel2's control order.
                                RowIndex = ctrl.Name.Replace("NOP", "")
                            End If
                        End If
                    Next
                End If

                ' The table is written back before the dialog opens. The WHERE 1=2 query returns
                ' no rows.
                Call ClsDLDataManager.SaveDT(InterestFreeConcessionalLoanPerquisiteDetails.DSInterestFreeConcessionalLoanPerquisite.Tables("PerquisiteInterestFreeConcessionalLoan"), "SELECT * FROM PerquisiteInterestFreeConcessionalLoan WHERE 1=2", "")
                Dim frmInterestFreeConcessionInfo As New frmInterestFreeConcessionInfoPerquisite(sender.Tag.ToString)

                frmInterestFreeConcessionInfo.PerquisiteName = TextBoxControl.Text.ToString()
                frmInterestFreeConcessionInfo.ParentRefID = sender.Tag.ToString
                frmInterestFreeConcessionInfo.ShowDialog()
                frmInterestFreeConcessionInfo.Dispose()
                ' After the dialog is disposed, the Load handler runs again to rebuild the form.
                frmInterestFreeConcessionalLoan_Load(sender, e)
            End If
        End If

    End Sub


    Private Sub frmInterestFreeConcessionPerquisite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' The link handler never reads its event args, so passing Nothing is harmless.
        If e.Alt And e.KeyCode = Keys.A Then AddNewRowLabel_LinkClicked(sender, Nothing)
    End Sub

#End Region
End Class
