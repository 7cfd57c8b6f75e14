' Adds date-of-birth checking, residential-status tracking and digit-only key filtering to the
' deductee master form. sCheckStatusEmp reads the form's DTP_DOB picker and the global
' gCurrentFinyear, and writes the form-level dtflag. The combo-box handler copies the selected
' position into the form-level ResidentialStatus. The key handler filters typing in the telephone
' and mobile boxes through modCommon.integeronly. Callers should set DTP_DOB before calling
' sCheckStatusEmp and read dtflag afterwards.
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls.UI
Imports TelerikData
Imports System.Data.OleDb
Partial Public Class FrmDeducteeMaster15GH
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' sDate only decides whether any check runs. The bands are measured on DTP_DOB.Value, so the
    ''' picker must already hold the date of birth.
    ''' </summary>
    Public Sub sCheckStatusEmp(sDate As Date)
        ' Comparing a Date with a string makes Visual Basic convert the literal to a Date using
        ' the current culture. A date equal to that literal skips every check and leaves dtflag as
        ' it was.
        If sDate <> "01/01/1900" Then
            ' Each financial year from 2011 to 2020 has two cutoff dates twenty years apart, and
            ' both move back one year for each earlier year. For example, 2020 uses 1941 and 1961,
            ' and 2019 uses 1940 and 1960. Any other year matches no Case, so dtflag is left
            ' unchanged.
            Select Case gCurrentFinyear
                Case 2020
                    ' DateDiff with DateInterval.Day returns the second date minus the first, in
                    ' days. A positive result therefore means the birth date falls strictly before
                    ' the first cutoff. For example, a birth date 15 days before the cutoff gives
                    ' 15, which is greater than 0, so this first band applies.
                    If (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("02/04/1941")) > 0) Then
                        dtflag = False
                    End If
                    ' This band covers a birth date on or after the first cutoff but strictly
                    ' before the second. The day it reaches the second cutoff, the right-hand
                    ' DateDiff becomes 0 and the band no longer applies.
                    If (DateDiff(DateInterval.Day, CDate("02/04/1941"), DTP_DOB.Value) >= 0) And (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1961")) > 0) Then
                        dtflag = False
                    End If
                    ' Negating "less than zero" gives a birth date on or after the second cutoff,
                    ' so the second cutoff day itself falls in this band and not in the previous
                    ' one.
                    If Not (DateDiff(DateInterval.Day, CDate("01/04/1961"), DTP_DOB.Value) < 0) Then
                        dtflag = False
                    End If
                Case 2019
                    If (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("02/04/1940")) > 0) Then
                        dtflag = False
                    End If
                    If (DateDiff(DateInterval.Day, CDate("02/04/1940"), DTP_DOB.Value) >= 0) And (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1960")) > 0) Then
                        dtflag = False
                    End If
                    If Not (DateDiff(DateInterval.Day, CDate("01/04/1960"), DTP_DOB.Value) < 0) Then
                        dtflag = False
                    End If
                Case 2018
                    If (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("02/04/1939")) > 0) Then
                        dtflag = False
                    End If
                    If (DateDiff(DateInterval.Day, CDate("02/04/1939"), DTP_DOB.Value) >= 0) And (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1959")) > 0) Then
                        dtflag = False
                    End If
                    If Not (DateDiff(DateInterval.Day, CDate("01/04/1959"), DTP_DOB.Value) < 0) Then
                        dtflag = False
                    End If
                Case 2017
                    If (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("02/04/1938")) > 0) Then
                        dtflag = False
                    End If
                    If (DateDiff(DateInterval.Day, CDate("02/04/1938"), DTP_DOB.Value) >= 0) And (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1958")) > 0) Then
                        dtflag = False
                    End If
                    If Not (DateDiff(DateInterval.Day, CDate("01/04/1958"), DTP_DOB.Value) < 0) Then
                        dtflag = False
                    End If
                Case 2016
                    If (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("02/04/1937")) > 0) Then
                        dtflag = False
                    End If
                    If (DateDiff(DateInterval.Day, CDate("02/04/1937"), DTP_DOB.Value) >= 0) And (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1957")) > 0) Then
                        dtflag = False
                    End If
                    If Not (DateDiff(DateInterval.Day, CDate("01/04/1957"), DTP_DOB.Value) < 0) Then
                        dtflag = False
                    End If
                ' From 2015 down to 2011, the first cutoff uses the "01/04" day-month text instead
                ' of "02/04". Because CDate parses these strings with the system culture, the
                ' actual calendar day depends on the machine's date format.
                Case 2015
                    If (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1936")) > 0) Then
                        dtflag = False
                    End If
                    If (DateDiff(DateInterval.Day, CDate("01/04/1936"), DTP_DOB.Value) >= 0) And (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1956")) > 0) Then
                        dtflag = False
                    End If
                    If Not (DateDiff(DateInterval.Day, CDate("01/04/1956"), DTP_DOB.Value) < 0) Then
                        dtflag = False
                    End If
                Case 2014
                    If (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1935")) > 0) Then
                        dtflag = False
                    End If
                    If (DateDiff(DateInterval.Day, CDate("01/04/1935"), DTP_DOB.Value) >= 0) And (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1955")) > 0) Then
                        dtflag = False
                    End If
                    If Not (DateDiff(DateInterval.Day, CDate("01/04/1955"), DTP_DOB.Value) < 0) Then
                        dtflag = False
                    End If
                Case 2013
                    If (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1934")) > 0) Then
                        dtflag = False
                    End If
                    If (DateDiff(DateInterval.Day, CDate("01/04/1934"), DTP_DOB.Value) >= 0) And (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1954")) > 0) Then
                        dtflag = False
                    End If
                    If Not (DateDiff(DateInterval.Day, CDate("01/04/1954"), DTP_DOB.Value) < 0) Then
                        dtflag = False
                    End If
                Case 2012
                    If (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1933")) > 0) Then
                        dtflag = False
                    End If
                    If (DateDiff(DateInterval.Day, CDate("01/04/1933"), DTP_DOB.Value) >= 0) And (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1953")) > 0) Then
                        dtflag = False
                    End If
                    If Not (DateDiff(DateInterval.Day, CDate("01/04/1953"), DTP_DOB.Value) < 0) Then
                        dtflag = False
                    End If
                Case 2011
                    If (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1932")) > 0) Then
                        dtflag = False
                    End If
                    If (DateDiff(DateInterval.Day, CDate("01/04/1932"), DTP_DOB.Value) >= 0) And (DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1952")) > 0) Then
                        dtflag = False
                    End If
                    If Not (DateDiff(DateInterval.Day, CDate("01/04/1952"), DTP_DOB.Value) < 0) Then
                        dtflag = False
                    End If
            End Select
        End If
    End Sub

    Private Sub CmbRecipientType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs)
    End Sub

    Private Sub RadioButtonRecipientandemp_CheckedChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs)
    End Sub

    Private Sub cmbResidentialStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbResidentialStatus.SelectedIndexChanged
        ' The position is stored, not the text, so ResidentialStatus depends on the order of the
        ' items in cmbResidentialStatus. Reordering that list changes the meaning of each stored
        ' value.
        ResidentialStatus = cmbResidentialStatus.SelectedIndex
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to the telephone and mobile boxes.
    ''' </summary>
    Private Sub txtDedStdCode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDedTelephone.KeyPress, txtDedMobile.KeyPress
        ' The key's character code goes through modCommon.integeronly, and a result of 0 marks a
        ' key to reject.
        Dim KeyAscii As Integer = modCommon.integeronly(Asc(e.KeyChar))
        If KeyAscii = 0 Then
            ' Replacing the typed character with the null character is how this code discards a
            ' rejected key, so the text box never receives it.
            e.KeyChar = ChrW(0)
        End If
    End Sub
End Class
