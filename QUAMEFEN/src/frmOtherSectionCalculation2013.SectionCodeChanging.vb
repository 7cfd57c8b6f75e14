' Checks whether a newly picked section code may be used before the combo commits it, and then
' arranges the payment-amount inputs for that code. The handler runs on the combo's Changing
' event. Each rule compares the pending item's text with the payment date in DateTimePicker1, the
' year in gCurrentFinyear, the form code in gCurrentFormCode and, for some codes, iStrOrgType.
' When a rule fails, the handler shows a message and cancels the change, so the previous selection
' stays in place. For an accepted code, the handler sets which of the two amount boxes are shown,
' along with their captions, tooltips and vertical order; the cash-withdrawal codes 194N, 194NC,
' 194NF and 194NFT get special layouts. Option Compare Text makes every string comparison here
' case-insensitive, including the Select Case tests on section codes and deductor types.
Option Compare Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports DataAccessLayer
Imports GenricClass

Imports DigitalSignature
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceProcess
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Web.UI

Imports System.IO.Compression
Imports Telerik.WinControls.UI
Imports System.Security.Cryptography.Pkcs
Imports Newtonsoft.Json

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Runs before the combo commits a new selection. e.Position is the index of the item being
    ''' chosen, and setting e.Cancel to True keeps the previous item selected. Every rule reads the
    ''' pending item through cmbOtherSectionCode.Items(e.Position).Text, because the combo's own
    ''' selection still points at the old item while this event runs.
    ''' </summary>
    Private Sub cmbOtherSectionCode_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles cmbOtherSectionCode.SelectedIndexChanging
        ' These resets run before any validation. The two check boxes and the note label therefore
        ' stay hidden and cleared even when the change is cancelled further down.
        CheckBox4.Visible = False
        CheckBox5.Visible = False
        lblMsg26Q194I194A.Visible = False
        lblMsg26Q194I194A.Text = ""

        ' Each Case acts as a gate. When a test passes, control falls through an empty Then block;
        ' when it fails, the code shows a message, cancels and leaves the handler, so no layout
        ' code below runs for a rejected code. Select Case runs only the first matching Case, so a
        ' code listed in two Case clauses is handled solely by the earlier one.
        Select Case cmbOtherSectionCode.Items(e.Position).Text
            Case "194F"
                ' Comparing a Date with a string literal converts the literal to a Date at run
                ' time using the current culture's date format, so the day/month order of every
                ' literal in this handler follows the machine's regional settings. 194F is
                ' accepted only for dates before the literal: with a day-first setting, 15/09/2024
                ' passes and 01/10/2024 is rejected.
                If DateTimePicker1.Value < "01/10/2024" Then
                Else
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " not effective from 01-Oct-2024", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            ' From here the test is reversed: the date must be on or after the literal, and any
            ' earlier date cancels the change. These groups are checked on every form code.
            Case "194LBA(a)", "194LBA(b)", "194LBA(c)"
                If DateTimePicker1.Value >= "01/04/2020" Then
                Else
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Apr-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            Case "194DA", "194LBA(1)", "194LBA(2)"
                If DateTimePicker1.Value >= "01/10/2014" Then
                Else
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Oct-2014  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            Case "194LBB", "194LBA(3)", "192A"
                If DateTimePicker1.Value >= "01/06/2015" Then
                Else
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Jun-2015  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            ' The ten codes MA to MJ share one cutoff and, like the groups above, are checked
            ' whatever the form code.
            Case "MA", "MB", "MC", "MD", "ME", "MF", "MG", "MH", "MI", "MJ"
                If DateTimePicker1.Value >= "01/04/2025" Then
                Else
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Apr-2025  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            Case "194LBC", "194LBC(2)", "L"
                If DateTimePicker1.Value >= "01/06/2016" Then
                Else
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Jun-2016  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            ' 194IB is date-checked only on the 26Q form. On any other form the Case matches but
            ' does nothing, so the code is accepted for any date.
            Case "194IB"
                If gCurrentFormCode = "26Q" Then
                    If DateTimePicker1.Value >= "01/06/2017" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Jun-2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194IC"
                If gCurrentFormCode = "26Q" Then
                    If DateTimePicker1.Value >= "01/04/2017" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            ' K is gated by the year value in gCurrentFinyear, not by the payment date. Any year
            ' below 2017 passes, whatever the date, and every year from 2017 on is rejected.
            Case "K"
                If gCurrentFinyear < 2017 Then

                Else
                    ShowMessage(" This section " & cmbOtherSectionCode.Items(e.Position).Text & " is not applicable from 1st April, 2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            ' Uses the same year-only gate as K, with 2025 as the first rejected year. The message
            ' names the item by its description rather than by its code.
            Case "D"
                If gCurrentFinyear < 2025 Then

                Else
                    ShowMessage("Any other forest produce not being timber or tendu leaves"" Is Not applicable from 1st April, 2025", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If

            ' Like D, this is a financial-year test; on 27EQ the payment date is also checked.
            Case "R"
                If gCurrentFinyear < 2025 Then
                    ' The 27EQ date test is reached only while gCurrentFinyear is below 2025. From
                    ' 2025 on, the outer Else rejects R on every form without looking at the date.
                    If gCurrentFormCode = "27EQ" And DateTimePicker1.Value < "01/10/2020" Then
                        ShowMessage(" Section 206C(1H) effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If

                Else
                    ShowMessage("206-R Collection at source on sale of goods is not applicable from 1st April, 2025", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            ' M and N must pass two tests in turn: the year must be before 2017, then the date
            ' must be on or after the 01/06/2016 literal. A failed year test shows its own message
            ' and stops before the date is checked.
            Case "M", "N"
                If gCurrentFinyear < 2017 Then

                Else
                    ShowMessage(" This section " & cmbOtherSectionCode.Items(e.Position).Text & " Is Not applicable from 1St April, 2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
                If DateTimePicker1.Value >= "01/06/2016" Then
                Else
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Jun-2016  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            ' Only the 27EQ form applies the date test here, and these codes are accepted on other
            ' forms. The inner Select Case only chooses the message wording; every branch cancels
            ' the same way.
            Case "O", "P", "Q", "R"
                If gCurrentFormCode = "27EQ" Then
                    If DateTimePicker1.Value >= "01/10/2020" Then
                    Else
                        Select Case cmbOtherSectionCode.Items(e.Position).Text
                            Case "O"
                                ShowMessage(" Section 206C(1G) effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            Case "P"
                                ShowMessage(" Section 206C(1G) effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            Case "Q"
                                ShowMessage(" Section 206C(1G) effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            Case "R"
                                ShowMessage(" Section 206C(1H) effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        End Select
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            ' T is date-checked only on 27EQ and is accepted on any other form.
            Case "T"
                If gCurrentFormCode = "27EQ" Then
                    If DateTimePicker1.Value >= "01/07/2023" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            ' The date checks are split by form code. On 26Q, 194M and 194N need a date on or
            ' after 01/09/2019, 194NC and 194NFT need one on or after 01/04/2023, and from year
            ' 2019 194M also requires iStrOrgType "Q". On 27Q, the 194N, 194NC/194NFT and 194NF
            ' cutoffs are checked, and 194M has no rule.
            Case "194M", "194N", "194NC", "194NF", "194NFT"
                If gCurrentFormCode = "26Q" Then

                    If DateTimePicker1.Value < "01/09/2019" And (cmbOtherSectionCode.Items(e.Position).Text = "194M" Or cmbOtherSectionCode.Items(e.Position).Text = "194N") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-September-2019  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                    If DateTimePicker1.Value < "01/04/2023" And (cmbOtherSectionCode.Items(e.Position).Text = "194NC" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If

                    ' Under Option Compare Text, a value of "q" counts as "Q" here. This deductor
                    ' test runs only after both 26Q date tests have passed.
                    If gCurrentFinyear >= 2019 And cmbOtherSectionCode.Items(e.Position).Text = "194M" And iStrOrgType <> "Q" Then
                        ShowMessage("This section Is Not applicable For this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If

                ElseIf gCurrentFormCode = "27Q" Then

                    If DateTimePicker1.Value < "01/09/2019" And (cmbOtherSectionCode.Items(e.Position).Text = "194N") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-September-2019  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If

                    If DateTimePicker1.Value < "01/04/2023" And (cmbOtherSectionCode.Items(e.Position).Text = "194NC" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If

                    If DateTimePicker1.Value < "01/07/2020" And cmbOtherSectionCode.Items(e.Position).Text = "194NF" Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
                ' This block runs for every form code, not only 26Q and 27Q. From year 2019, the
                ' four cash-withdrawal codes are refused for deductor types L, N, Q and F, and
                ' 194NF is then refused for dates before 01/07/2020. Example: 26Q, year 2020,
                ' 194NF, type "C", dated 15/06/2020 (day-first) passes the type test and is
                ' rejected by the date test.
                If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Items(e.Position).Text = "194N" Or cmbOtherSectionCode.Items(e.Position).Text = "194NC" Or cmbOtherSectionCode.Items(e.Position).Text = "194NF" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then
                    Select Case iStrOrgType
                        Case "L", "N", "Q", "F"
                            ShowMessage("This section Is Not applicable For this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            Exit Sub
                        ' Any other deductor type continues to the 194NF date test below.
                        Case Else

                    End Select

                    If DateTimePicker1.Value < "01/07/2020" And cmbOtherSectionCode.Items(e.Position).Text = "194NF" Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            ' 194T passes only when the year is 2025 or later and iStrOrgType is "F". A later year
            ' with any other type gets the deductor-category message. Any earlier year gets the
            ' effective-date message, whatever the deductor type.
            Case "194T"
                If gCurrentFinyear >= 2025 And cmbOtherSectionCode.Items(e.Position).Text = "194T" Then

                    Select Case iStrOrgType
                        Case "F"

                        Case Else
                            ShowMessage("This section Is Not applicable For this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            Exit Sub
                    End Select

                Else

                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2025  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If

            ' The form-code condition limits this check to 26Q, so on other forms 194K is accepted
            ' with any date. The date-gated codes that follow use the same pattern, each with its
            ' own form and cutoff.
            Case "194K"  ' effective From 01-Apr-2020
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194K" Then
                    If DateTimePicker1.Value >= "01/04/2020" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194O" ' effective From 01-Oct-2020'
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194O" Then
                    If DateTimePicker1.Value >= "01/10/2020" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            ' Both the test and the message use the item text "94P" exactly as it appears in the
            ' combo. The date is checked only on 24Q.
            Case "94P" '194P ' effective From 01-April-2021'
                If gCurrentFormCode = "24Q" And cmbOtherSectionCode.Items(e.Position).Text = "94P" Then
                    If DateTimePicker1.Value >= "01/04/2021" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2021  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194Q" ' effective From 01-july-2021'
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194Q" Then
                    If DateTimePicker1.Value >= "01/07/2021" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2021  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            ' 194R, 194RP, 194S, 194SP and 194BP each have their own Case but share the 26Q-only
            ' rule and the 01/07/2022 cutoff.
            Case "194R" ' effective From 01-july-2022'
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194R" Then
                    If DateTimePicker1.Value >= "01/07/2022" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            Case "194RP" ' effective From 01-july-2022'
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194RP" Then
                    If DateTimePicker1.Value >= "01/07/2022" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194S" ' effective From 01-july-2022'
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194S" Then
                    If DateTimePicker1.Value >= "01/07/2022" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194SP" ' effective From 01-july-2022'
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194SP" Then
                    If DateTimePicker1.Value >= "01/07/2022" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            ' 196D(1A) is date-checked only on 27Q.
            Case "196D(1A)" ' effective From 01-Nov-2020'
                If gCurrentFormCode = "27Q" And cmbOtherSectionCode.Items(e.Position).Text = "196D(1A)" Then
                    If DateTimePicker1.Value >= "01/11/2020" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-November-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194BP" ' effective From 01-july-2022'
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194BP" Then
                    If DateTimePicker1.Value >= "01/07/2022" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            ' 194BP never reaches this Case because the earlier Case matches it first. The If
            ' therefore applies the 01/04/2023 cutoff to 194BAP alone, on 26Q or 27Q.
            Case "194BAP" ' effective From 01-April-2023
                If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And (cmbOtherSectionCode.Items(e.Position).Text = "194BAP" Or cmbOtherSectionCode.Items(e.Position).Text = "194BP") Then
                    If DateTimePicker1.Value >= "01/04/2023" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194BA", "194B", "194BB" ' effective From 01-April-2023
                If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And (cmbOtherSectionCode.Items(e.Position).Text = "194BA" Or cmbOtherSectionCode.Items(e.Position).Text = "194B" Or cmbOtherSectionCode.Items(e.Position).Text = "194BB") Then
                    If DateTimePicker1.Value >= "01/04/2023" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            ' On 27Q, 194LC is accepted only for dates before 01/04/2023, which is the date from
            ' which the three 194LC(2) codes below are accepted. For any given 27Q date, exactly
            ' one of the two kinds passes.
            Case "194LC"
                If gCurrentFormCode = "27Q" And cmbOtherSectionCode.Items(e.Position).Text = "194LC" Then
                    If DateTimePicker1.Value < "01/04/2023" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " Is Not applicable from 1St April, 2023 onwards.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If


            Case "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)"
                If gCurrentFormCode = "27Q" And (cmbOtherSectionCode.Items(e.Position).Text = "194LC(2)(i)" Or cmbOtherSectionCode.Items(e.Position).Text = "194LC(2)(ib)" Or cmbOtherSectionCode.Items(e.Position).Text = "194LC(2)(ic)") Then
                    If DateTimePicker1.Value >= "01/04/2023" Then
                    Else
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " will be applicable from 1St April, 2023 onwards.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If


            ' Codes not listed here have no gate and always go on to the layout code.
            Case Else
        End Select

        ' This runs only for accepted codes, unlike the resets at the top of the handler. Of the
        ' branches below, only the 194NF branch shows the check box again.
        chkBox194N3Preceeding.Visible = False

        ' Box A is shown for the four cash-withdrawal codes on 26Q or 27Q from year 2019. The
        ' caption branches below also need year 2020 and a date on or after 01/07/2020. For
        ' example, a 194N entry dated 15/06/2020 (day-first) shows box A with the caption it
        ' already had.
        If (((gCurrentFormCode) = "26Q") Or (gCurrentFormCode = "27Q")) And (gCurrentFinyear >= 2019) And (cmbOtherSectionCode.Items(e.Position).Text = "194N" Or cmbOtherSectionCode.Items(e.Position).Text = "194NC" Or cmbOtherSectionCode.Items(e.Position).Text = "194NF" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then
            TxtPaymentAmtA.Visible = True
            LblAmtPaymentA.Visible = True
        Else
            ' Once the form is on screen, switching to a code without box A resets its value to 0
            ' as well as hiding it. Before the form is shown (IsFormShown False), the box is only
            ' hidden and any value it holds is left as is.
            If IsFormShown = True Then
                TxtPaymentAmtA.Text = 0
                TxtPaymentAmtA.Visible = False
                LblAmtPaymentA.Visible = False

            Else
                TxtPaymentAmtA.Visible = False
                LblAmtPaymentA.Visible = False
            End If
        End If
        ' The 419 caption is set only on 26Q. From 2022 the 194IA code gets the
        ' consideration/stamp-duty wording, and from 2020 every other code gets the paid/credited
        ' wording. For earlier years or other forms the caption is left unchanged. The 194IA test
        ' must come first, because the ElseIf would also match it.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2022 And cmbOtherSectionCode.Items(e.Position).Text = "194IA" Then
            LblAmtPayment.Text = "419  Value Of consideration Or stamp duty value whichever Is higher"
        ElseIf gCurrentFormCode = "26Q" And gCurrentFinyear >= 2020 Then
            LblAmtPayment.Text = "419  Amount paid/credited"
        End If
        ' From year 2023, both tooltips are cleared on every accepted change, so a tooltip set for
        ' a previous code does not stay. The branches below set tooltip419a again where they need
        ' it.
        If gCurrentFinyear >= 2023 Then
            tooltip419a.RemoveAll()
            tooltip419b.RemoveAll()
        End If

        ' This branch handles 194N, 194NC and 194NFT on 26Q or 27Q, from year 2020, with a date on
        ' or after 01/07/2020. Only box A is used, and its caption depends on the form code and,
        ' on 26Q, on RecptType1.
        If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2020 And DateTimePicker1.Value >= "01/07/2020" And (cmbOtherSectionCode.Items(e.Position).Text = "194N" Or cmbOtherSectionCode.Items(e.Position).Text = "194NC" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then

            ' The check box is lined up with Lbl14 but kept hidden in this branch.
            chkBox194N3Preceeding.Left = Lbl14.Left
            chkBox194N3Preceeding.Visible = False

            If gCurrentFormCode = "26Q" Then
                ' RecptType1 is compared as text, ignoring case. "Co-operative Society" gets the
                ' 3-crore caption and note, and every other value gets the 1-crore caption and
                ' note. The tooltip is set only from year 2023, the same years in which both
                ' tooltips were cleared above.
                Select Case RecptType1
                    Case "Co-operative Society"
                        LblAmtPaymentA.Text = "419D  Amount Of cash withdrawal In excess Of Rs. 3 crore"
                        If gCurrentFinyear >= 2023 Then tooltip419a.SetToolTip(LblAmtPaymentA, "Amount Of cash withdrawal In excess Of Rs. 3 crore In Case Of co-operative societies As covered by third proviso To section 194N (In cases Not covered by the first proviso To section 194N)")
                        lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
                    Case Else
                        LblAmtPaymentA.Text = "419A  Amount of cash withdrawal in excess of Rs. 1 crore"
                        If gCurrentFinyear >= 2023 Then tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
                        lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                End Select
            ElseIf gCurrentFormCode = "27Q" Then


                ' On 27Q the caption uses 720A and no note is written, so the note label keeps the
                ' empty text set at the top of the handler.
                LblAmtPaymentA.Text = "720A  Amount of cash withdrawal in excess of Rs. 1 crore"
                If gCurrentFinyear >= 2023 Then tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
            End If

            ' Box B is emptied with "" here, whereas the final Else below sets it to 0.
            TxtPaymentAmtB.Text = ""
            TxtPaymentAmtB.Visible = False
            LblAmtPaymentB.Visible = False


            ' Box A takes the upper slot (52) and box B the lower one (75). The 194NF branch swaps
            ' them, so each branch sets all four tops instead of relying on the previous layout.
            LblAmtPaymentA.Top = 52
            LblAmtPaymentB.Top = 75
            TxtPaymentAmtA.Top = 52
            TxtPaymentAmtB.Top = 75
            ' Before the form is shown, the check box's CheckedChanged handler is invoked
            ' directly, passing this event's sender and arguments. After the form is shown, this
            ' call is skipped.
            If IsFormShown = False Then
                chkBox194N3Preceeding_CheckedChanged(sender, e)
            End If
            ' Returning here means DoEvents, ShowHide26QSectionMsg194I194A and
            ' UpdateChallanDetailsWithRemarks at the end never run for 194N, 194NC and 194NFT in
            ' this date range. Work added below this block will not apply to them.
            Exit Sub

        ElseIf (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2020 And DateTimePicker1.Value >= "01/07/2020" And cmbOtherSectionCode.Items(e.Position).Text = "194NF" Then


            ' This 194NF branch uses the same form, year and date conditions as the branch above.
            ' It shows the check box and both boxes.
            chkBox194N3Preceeding.Left = Lbl14.Left
            chkBox194N3Preceeding.Visible = True

            TxtPaymentAmtB.Visible = True
            LblAmtPaymentB.Visible = True

            If gCurrentFormCode = "26Q" Then
                LblAmtPaymentA.Text = "419C  Amount of cash withdrawal in excess of Rs. 1 crore"
                ' Unlike the first branch, this sets the tooltip for any year that reaches it, not
                ' only from 2023.
                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore for cases covered by sub clause (b) of clause (ii) of first proviso to section 194N (except co-operative societies)")
            ElseIf gCurrentFormCode = "27Q" Then
                LblAmtPaymentA.Text = "720C  Amount of cash withdrawal in excess of Rs. 1 crore"
                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore for cases covered by sub clause (b) of clause (ii) of first proviso to section 194N (except co-operative societies)")
            End If

            ' The slots are swapped relative to the first branch: box B takes the upper slot (52)
            ' and box A the lower one (75).
            LblAmtPaymentB.Top = 52
            LblAmtPaymentA.Top = 75
            TxtPaymentAmtA.Top = 75
            TxtPaymentAmtB.Top = 52
            ' This is the same direct call as in the first branch, but this branch then falls
            ' through to the final calls.
            If IsFormShown = False Then
                chkBox194N3Preceeding_CheckedChanged(sender, e)
            End If

        Else

            ' For every other code, box B is hidden. After the form is shown its value is also set
            ' to 0; before that, any value it holds is kept, in the same way as box A above.
            If IsFormShown = True Then
                TxtPaymentAmtB.Text = 0
                TxtPaymentAmtB.Visible = False
                LblAmtPaymentB.Visible = False
            Else
                TxtPaymentAmtB.Visible = False
                LblAmtPaymentB.Visible = False
            End If

        End If

        ' Processes pending window messages, including repaints from the visibility and position
        ' changes above, before the two calls below. Any handlers those messages trigger run at
        ' this point, while the combo still holds the old selection.
        Application.DoEvents()

        ' The pending item's text is passed explicitly because the combo's selected item has not
        ' changed yet during this event.
        ShowHide26QSectionMsg194I194A(cmbOtherSectionCode.Items(e.Position).Text)

        ' This runs last, still inside the Changing event, so the combo's selection is still the
        ' previous code when it executes.
        UpdateChallanDetailsWithRemarks()

    End Sub
End Class
