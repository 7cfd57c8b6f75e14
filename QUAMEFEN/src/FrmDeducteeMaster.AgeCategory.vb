' Sets one of three age-category radio buttons from the date of birth in DTP_DOB, and builds the
' deductee address from its separate parts. sCheckStatusEmp uses gCurrentFinyear to pick two
' cutoff dates, then checks exactly one of RadioButton1, RadioButton2 or RadioButton3 and clears
' dtflag. chkSameAddress_ToggleStateChanged fills txtDedAddress from the address fields when the
' box is ticked. When the box is cleared, it puts back whatever SameAddress holds.
Imports Telerik.WinControls.UI
Partial Public Class FrmDeducteeMaster
    Inherits Telerik.WinControls.UI.RadForm

#Region " Declaration "
#End Region

#Region "CR Status Time Validations"
    ''' <summary>
    ''' sDate only decides whether any work is done; the category always comes from DTP_DOB.Value,
    ''' never from sDate. Each year case uses an older cutoff A and a younger cutoff B and sets one
    ''' button. A birth date before A selects RadioButton3, a date from A up to but not including B
    ''' selects RadioButton2, and a date on or after B selects RadioButton1. For any date exactly
    ''' one test succeeds, so the ranges never overlap or leave a gap.
    ''' </summary>
    Sub sCheckStatusEmp(ByVal sDate As Date)
        ' A date equal to the 01/01/1900 sentinel leaves the radio buttons and dtflag unchanged.
        If sDate <> CDate("01/01/1900") Then
            ' Only the years 2011 to 2025 have cases. For any other value of gCurrentFinyear,
            ' nothing is selected and dtflag is not touched.
            Select Case gCurrentFinyear
                ' Every case follows one pattern: A lies 79 years before the case year and B lies
                ' 59 years before it. For 2025 that gives 1946 and 1966; for 2024 it gives 1945
                ' and 1965. A new year needs the same pair, shifted by one year.
                Case 2025
                    ' DateDiff(Day, x, y) counts days from x to y, so a positive result here means
                    ' the birth date falls before cutoff A. A birth date exactly on A gives 0,
                    ' which fails this test and is caught by the middle range. CDate parses the
                    ' literal using the current culture, so the order of day and month depends on
                    ' that setting.
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("02/04/1946")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    ' Worked example for 2025: a birth date in mid-1950 is on or after the 1946
                    ' cutoff and before the 1966 cutoff. Both tests pass, so RadioButton2 is
                    ' checked.
                    If DateDiff(DateInterval.Day, CDate("02/04/1946"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1966")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    ' A birth date exactly on cutoff B gives 0 and lands here, not in the middle
                    ' range. For 2025, a birth date in 1970 checks RadioButton1, and a birth date
                    ' in 1940 checked RadioButton3 earlier.
                    If DateDiff(DateInterval.Day, CDate("01/04/1966"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
                ' Same three-way test as 2025, with both cutoffs moved back one year.
                Case 2024
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("02/04/1945")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1945"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1965")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1965"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
                Case 2023
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("02/04/1944")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1944"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1964")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1964"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
                Case 2022
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("02/04/1943")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1943"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1963")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1963"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
                Case 2021
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("02/04/1942")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1942"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1962")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1962"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
                Case 2020
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("02/04/1941")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1941"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1961")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1961"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
                Case 2019
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("02/04/1940")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1940"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1960")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1960"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
                Case 2018
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("02/04/1939")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1939"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1959")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1959"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
                Case 2017
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("02/04/1938")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1938"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1958")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1958"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
                Case 2016
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("02/04/1937")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1937"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1957")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1957"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If

                ' From 2015 back to 2011, cutoff A uses the same day-and-month text as cutoff B
                ' ("01/04"), not the "02/04" used from 2016 to 2025. A birth date between those
                ' two day-and-month values in the A year therefore falls into different categories
                ' depending on the year.
                Case 2015
                    ' For 2015, a birth date in 1930 is before A and selects RadioButton3. A birth
                    ' date in 1960 is on or after B and selects RadioButton1.
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1936")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1936"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1956")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1956"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If

                Case 2014
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1935")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1935"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1955")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1955"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If

                Case 2013
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1934")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1934"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1954")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1954"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
                Case 2012
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1933")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1933"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1953")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1953"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If

                ' The oldest supported year, with cutoffs in 1932 and 1952. Years below this fall
                ' outside the Select and change nothing.
                Case 2011
                    If DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1932")) > 0 Then
                        dtflag = False
                        Me.RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1932"), Me.DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, Me.DTP_DOB.Value, CDate("01/04/1952")) > 0 Then
                        dtflag = False
                        Me.RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1952"), Me.DTP_DOB.Value) >= 0 Then
                        dtflag = False
                        Me.RadioButton1.Checked = True
                    End If
            End Select
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Runs on every toggle of chkSameAddress. Ticking it overwrites txtDedAddress, so any text
    ''' typed there by hand is lost unless SameAddress still holds it.
    ''' </summary>
    Private Sub chkSameAddress_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkSameAddress.ToggleStateChanged
        ' The checked branch rebuilds the address from the current contents of the seven fields.
        ' The fields are read only at the moment of the toggle, so later edits to them are not
        ' copied over.
        If chkSameAddress.Checked = True Then
            ' The parts are joined with single spaces in a fixed order: flat, building, road,
            ' area, town, state, PIN. Trim drops leading and trailing spaces, for example when the
            ' flat or PIN field is empty. An empty part in the middle still leaves two or more
            ' spaces in a row. A SelectedValue of Nothing adds nothing between its spaces.
            txtDedAddress.Text = $"{txtFlat_Door_Block.Text} {txt_Prem_Building.Text} {txt_Road_Street_Lane.Text} {txt_Area_Locality.Text} {txt_Town_City_Dist.Text} {CmbState.SelectedValue} {TextBoxPIN.Text}".Trim()
            ' One Replace pass only halves a run of spaces: four spaces become two, because each
            ' pair turns into one. So the loop repeats until no double space remains. Because
            ' Do…Loop While tests at the end, the body runs at least once even when the text has
            ' no double spaces.
            Do
                txtDedAddress.Text = txtDedAddress.Text.ToString().Replace("  ", " ")
            Loop While txtDedAddress.Text.Contains("  ")
        Else
            ' Unticking does not clear the box. It puts in SameAddress, whose value is set outside
            ' these methods, so the result depends on what that holds at the time.
            txtDedAddress.Text = SameAddress
        End If
    End Sub
End Class
