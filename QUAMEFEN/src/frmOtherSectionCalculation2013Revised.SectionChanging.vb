' Checks a section code chosen in cmbOtherSectionCode before the selection changes, then lays out
' the payment-amount boxes that the accepted section needs. The handler reads the target item
' through e.Position. It tests that item against the date in DateTimePicker1, the year in
' gCurrentFinyear, the return form in gCurrentFormCode and the deductor type in
' iStrOrgTypeRevised. Any rejection shows a message, clears IsSectionApplicable and cancels the
' change. Only an accepted item reaches the layout code, which sets visibility, text, position and
' enabled state of the two amount boxes and their labels, then hands the section to the message
' helper at the end. Option Compare Text makes every string comparison in the file
' case-insensitive, including the Select Case on section codes.
Option Compare Text

Imports System.Data.SqlClient

Imports BKCSV2016
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls
Imports System.Data.OleDb
Imports System.Web.UI.WebControls
Imports DataAccessLayer
Imports System.ComponentModel
Imports Telerik.WinControls.Data
Imports QUAMEFEN.MsgBox
Imports System.Windows.Forms


Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Raised before the selection moves, so cmbOtherSectionCode.Text still shows the old item
    ''' while Items(e.Position) is the one being chosen. Setting e.Cancel to True keeps the old item
    ''' selected.
    ''' </summary>
    Private Sub cmbOtherSectionCode_SelectedIndexChanging(sender As Object, e As PositionChangingCancelEventArgs) Handles cmbOtherSectionCode.SelectedIndexChanging
        ' When the current Text is the type name of a DataRowView rather than a section code, the
        ' handler returns at once. It runs no checks and leaves e.Cancel unset, so the change goes
        ' through.
        If cmbOtherSectionCode.Text = "System.Data.DataRowView" Then
            Exit Sub
        End If

        ' Reset for each new selection: both checkboxes and the message label are hidden, the
        ' label is emptied, and IsSectionApplicable starts True. Only a rejection further down
        ' leaves IsSectionApplicable False.
        CheckBox4.Visible = False
        CheckBox5.Visible = False
        lblMsg26Q194I194ARevised.Visible = False
        IsSectionApplicable = True
        lblMsg26Q194I194ARevised.Text = ""

        ' Each rejection branch below follows one pattern: show a message, set IsSectionApplicable
        ' to False, set e.Cancel to True and Exit Sub. So none of the layout code after End Select
        ' runs for a rejected item.
        Select Case cmbOtherSectionCode.Items(e.Position).Text
            Case "194F"
                ' Unlike most cases here, this one refuses dates on or after the cut-off: a value
                ' of 15/10/2024 is rejected and 30/09/2024 passes. CDate parses the literal with
                ' the current culture, and the message wording reads it day-first.
                If DateTimePicker1.Value >= CDate("01/10/2024") Then
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " not effective from 01-Oct-2024", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
            Case "194LBA(a)", "194LBA(b)", "194LBA(c)"
                ' Dates before the cut-off are refused. For example, 31/03/2020 is rejected, while
                ' 01/04/2020 or later passes; any time of day on the cut-off date also passes.
                If DateTimePicker1.Value < CDate("01/04/2020") Then
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Apr-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
            Case "194DA", "194LBA(1)", "194LBA(2)"
                ' Same pattern for these three codes: any DateTimePicker1 value before 01/10/2014
                ' cancels the change.
                If DateTimePicker1.Value < CDate("01/10/2014") Then
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Oct-2014  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
            Case "194LBB", "194LBA(3)", "192A"
                If DateTimePicker1.Value < CDate("01/06/2015") Then
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Jun-2015  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
            ' All ten codes MA to MJ share one start date, so a date of 31/03/2025 rejects any of
            ' them, while 01/04/2025 accepts them all.
            Case "MA", "MB", "MC", "MD", "ME", "MF", "MG", "MH", "MI", "MJ"
                If DateTimePicker1.Value < CDate("01/04/2025") Then
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Apr-2025  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If

            Case "194LBC", "194LBC(2)", "L"
                ' Note that "L" is grouped with the 194LBC codes and shares their 01/06/2016 start
                ' date.
                If DateTimePicker1.Value < CDate("01/06/2016") Then
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Jun-2016  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If

            Case "194IB"
                ' 194IB and 194IC are date-checked only on the 26Q form; on any other form code
                ' they are accepted whatever the date.
                If gCurrentFormCode = "26Q" Then
                    If DateTimePicker1.Value < CDate("01/06/2017") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Jun-2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194IC"
                If gCurrentFormCode = "26Q" Then
                    If DateTimePicker1.Value < CDate("01/04/2017") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "K"
                ' K is tested on the financial year rather than the date: gCurrentFinyear 2017 or
                ' later rejects it for any DateTimePicker1 value, while 2016 accepts it.
                If gCurrentFinyear >= 2017 Then
                    ShowMessage(" This section " & cmbOtherSectionCode.Items(e.Position).Text & " is not applicable from 1st April, 2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
            Case "D"
                ' D uses the same year-based test with 2025 as the limit. Its message quotes a
                ' description rather than the section code.
                If gCurrentFinyear >= 2025 Then
                    ShowMessage("Any other forest produce not being timber or tendu leaves"" Is Not applicable from 1st April, 2025", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
            Case "R"
                ' R has two checks in order. From year 2025 it is always refused. Before that, on
                ' 27EQ a date before 01/10/2020 is refused: with year 2020 and date 15/09/2020 it
                ' is rejected, and with 15/10/2020 it is accepted. Other form codes get no date
                ' check for R.
                If gCurrentFinyear >= 2025 Then
                    ShowMessage("206-R Collection at source on sale of goods is not applicable from 1st April, 2025", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
                If gCurrentFormCode = "27EQ" And DateTimePicker1.Value < CDate("01/10/2020") Then
                    ShowMessage(" Section 206C(1H) effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
            Case "M", "N"
                ' M and N run the year test first, then the date test. So only a year before 2017
                ' with a date from 01/06/2016 passes: year 2016 with 10/05/2016 is rejected by the
                ' second test, and 10/07/2016 is accepted.
                If gCurrentFinyear >= 2017 Then
                    ShowMessage(" This section " & cmbOtherSectionCode.Items(e.Position).Text & " is not applicable from 1st April, 2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
                If DateTimePicker1.Value < CDate("01/06/2016") Then
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-Jun-2016  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
            Case "O", "P", "Q", "R"
                ' Only the 27EQ form is checked here, against a date before 01/10/2020. The inner
                ' Select only chooses the message wording; the rejection steps after it are shared
                ' by every code in the group.
                If gCurrentFormCode = "27EQ" Then
                    If DateTimePicker1.Value < CDate("01/10/2020") Then
                        Select Case cmbOtherSectionCode.Items(e.Position).Text
                            Case "O"
                                ShowMessage(" Section 206C(1G) effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Case "P"
                                ShowMessage(" Section 206C(1G) effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Case "Q"
                                ShowMessage(" Section 206C(1G) effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Case "R"
                                ShowMessage(" Section 206C(1H) effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        End Select
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "T"
                ' T is checked only on 27EQ, where any date before 01/07/2023 is refused.
                If gCurrentFormCode = "27EQ" Then
                    If DateTimePicker1.Value < CDate("01/07/2023") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            ' Checks for this group run in order: the 26Q block, then the 27Q block, then a
            ' form-independent block for year 2019 and later. The first failing test decides the
            ' message.
            Case "194M", "194N", "194NF", "194NC", "194NFT"
                ' On 26Q: 194M and 194N need a date from 01/09/2019, and 194NC and 194NFT need one
                ' from 01/04/2023. From year 2019, 194M is accepted only when iStrOrgTypeRevised
                ' is "Q".
                If gCurrentFormCode = "26Q" Then
                    If DateTimePicker1.Value < CDate("01/09/2019") And (cmbOtherSectionCode.Items(e.Position).Text = "194M" Or cmbOtherSectionCode.Items(e.Position).Text = "194N") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-September-2019  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                    If DateTimePicker1.Value < CDate("01/04/2023") And (cmbOtherSectionCode.Items(e.Position).Text = "194NC" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                    If gCurrentFinyear >= 2019 And cmbOtherSectionCode.Items(e.Position).Text = "194M" And iStrOrgTypeRevised <> "Q" Then
                        ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

                ' On 27Q: 194NC and 194NFT need a date from 01/04/2023, 194N from 01/09/2019, and
                ' 194NF from 01/07/2020. 194M gets no check in this block.
                If gCurrentFormCode = "27Q" Then
                    If DateTimePicker1.Value < CDate("01/04/2023") And (cmbOtherSectionCode.Items(e.Position).Text = "194NC" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If

                    If DateTimePicker1.Value < CDate("01/09/2019") And cmbOtherSectionCode.Items(e.Position).Text = "194N" Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-September-2019  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If

                    If DateTimePicker1.Value < CDate("01/07/2020") And cmbOtherSectionCode.Items(e.Position).Text = "194NF" Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
                ' Applies to every form code. From year 2019 the 194N family is refused for
                ' deductor types L, N, Q and F. So a "Q" deductor on 26Q in year 2020 can pick
                ' 194M but none of 194N, 194NC, 194NF or 194NFT. The 194NF date test is then
                ' repeated for all forms.
                If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Items(e.Position).Text = "194N" Or cmbOtherSectionCode.Items(e.Position).Text = "194NC" Or cmbOtherSectionCode.Items(e.Position).Text = "194NF" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then
                    Select Case iStrOrgTypeRevised
                        Case "L", "N", "Q", "F"
                            ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            IsSectionApplicable = False
                            e.Cancel = True
                            Exit Sub
                    End Select
                    If DateTimePicker1.Value < CDate("01/07/2020") And cmbOtherSectionCode.Items(e.Position).Text = "194NF" Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194T"
                ' Years before 2025 always get the start-date message, whatever DateTimePicker1
                ' holds. From 2025 only deductor type "F" passes: its empty Case does nothing, so
                ' control leaves the Select.
                If gCurrentFinyear >= 2025 And cmbOtherSectionCode.Items(e.Position).Text = "194T" Then

                    Select Case iStrOrgTypeRevised
                        Case "F"
                        Case Else
                            ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            IsSectionApplicable = False
                            e.Cancel = True
                            Exit Sub
                    End Select

                Else
                    ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2025  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    IsSectionApplicable = False
                    e.Cancel = True
                    Exit Sub
                End If
            Case "194K"
                ' From 194K through 194SP, each code is date-checked only on 26Q and accepted on
                ' other forms at any date. The extra text comparison in each condition is always
                ' true inside its own Case.
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194K" Then
                    If DateTimePicker1.Value < CDate("01/04/2020") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194O"
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194O" Then
                    If DateTimePicker1.Value < CDate("01/10/2020") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "94P"
                ' 94P is checked only on the 24Q form, from 01/04/2021.
                If gCurrentFormCode = "24Q" And cmbOtherSectionCode.Items(e.Position).Text = "94P" Then
                    If DateTimePicker1.Value < CDate("01/04/2021") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2021  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194Q"
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194Q" Then
                    If DateTimePicker1.Value < CDate("01/07/2021") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2021  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194R"

                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194R" Then
                    If DateTimePicker1.Value < CDate("01/07/2022") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194RP"
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194RP" Then
                    If DateTimePicker1.Value < CDate("01/07/2022") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            Case "194S"
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194S" Then
                    If DateTimePicker1.Value < CDate("01/07/2022") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194SP"
                If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Items(e.Position).Text = "194SP" Then
                    If DateTimePicker1.Value < CDate("01/07/2022") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194BA", "194B", "194BB"
                ' 194B, 194BA and 194BB are refused on 26Q or 27Q for dates before 01/04/2023.
                If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And (cmbOtherSectionCode.Items(e.Position).Text = "194BA" Or cmbOtherSectionCode.Items(e.Position).Text = "194B" Or cmbOtherSectionCode.Items(e.Position).Text = "194BA" Or cmbOtherSectionCode.Items(e.Position).Text = "194BB") Then
                    If DateTimePicker1.Value < CDate("01/04/2023") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " effective from 01-April-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194LC"
                ' On 27Q, 194LC is refused on or after 01/04/2023, while the 194LC(2) variants
                ' below are refused before that date. So for any given date only one of the two
                ' kinds is accepted.
                If gCurrentFormCode = "27Q" And cmbOtherSectionCode.Items(e.Position).Text = "194LC" Then
                    If DateTimePicker1.Value >= CDate("01/04/2023") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " is not applicable from 1st April, 2023 onwards.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Case "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)"
                If gCurrentFormCode = "27Q" And (cmbOtherSectionCode.Items(e.Position).Text = "194LC(2)(i)" Or cmbOtherSectionCode.Items(e.Position).Text = "194LC(2)(ib)" Or cmbOtherSectionCode.Items(e.Position).Text = "194LC(2)(ic)") Then
                    If DateTimePicker1.Value < CDate("01/04/2023") Then
                        ShowMessage(" Section " & cmbOtherSectionCode.Items(e.Position).Text & " will be applicable from 1st April, 2023 onwards.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        IsSectionApplicable = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
        End Select
        ' From here on the item has passed every check. The 194N checkbox starts hidden each time
        ' and is shown again only in the 194NF branch below.
        chkBox194N3Preceeding.Visible = False
        ' Box A is shown for the 194N family on 26Q or 27Q from year 2019. Otherwise it is hidden.
        ' Once IsFormShown is set, it is also reset to 0, so an amount typed for a previous
        ' section does not stay in the hidden box. Before the form is shown, only visibility
        ' changes and the text is kept.
        If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Items(e.Position).Text = "194N" Or cmbOtherSectionCode.Items(e.Position).Text = "194NC" Or cmbOtherSectionCode.Items(e.Position).Text = "194NF" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then
            TxtPaymentAmtA.Visible = True
            LblAmtPaymentA.Visible = True
        Else
            If IsFormShown Then
                TxtPaymentAmtA.Text = 0
                TxtPaymentAmtA.Visible = False
                LblAmtPaymentA.Visible = False
            Else
                TxtPaymentAmtA.Visible = False
                LblAmtPaymentA.Visible = False
            End If
        End If

        ' 194IA on 26Q from year 2022 gets the consideration/stamp-duty wording. Any other 26Q
        ' section from 2020, and 194IA in 2020 or 2021, gets the plain wording. On other forms or
        ' earlier years the label keeps its previous text.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2022 And cmbOtherSectionCode.Items(e.Position).Text = "194IA" Then
            LblAmtPayment.Text = "419  Value of consideration or stamp duty value whichever is higher"
        ElseIf gCurrentFormCode = "26Q" And gCurrentFinyear >= 2020 Then
            LblAmtPayment.Text = "419  Amount paid/credited"
        End If
        ' Two layouts for the cash-withdrawal sections on 26Q or 27Q from year 2020 with a date
        ' from 01/07/2020. 194N, 194NC and 194NFT get box A alone at top 52, with B hidden and
        ' emptied. For example, 194N in year 2019 shows A at the earlier step but fails this test
        ' and falls to the final Else, which hides B.
        If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2020 And DateTimePicker1.Value >= CDate("01/07/2020") And (cmbOtherSectionCode.Items(e.Position).Text = "194N" Or cmbOtherSectionCode.Items(e.Position).Text = "194NC" Or cmbOtherSectionCode.Items(e.Position).Text = "194NFT") Then

            chkBox194N3Preceeding.Left = Lbl14.Left
            chkBox194N3Preceeding.Visible = False
            If gCurrentFormCode = "26Q" Then
                ' On 26Q the threshold wording depends on RecptType1. Only "Co-operative Society"
                ' shows 3 crore; any other value shows 1 crore, and 27Q always shows 1 crore.
                Select Case RecptType1
                    Case "Co-operative Society"
                        LblAmtPaymentA.Text = "419A  Amount of cash withdrawal in excess of Rs. 3 crore"
                    Case Else
                        LblAmtPaymentA.Text = "419A  Amount of cash withdrawal in excess of Rs. 1 crore"
                End Select
            ElseIf gCurrentFormCode = "27Q" Then
                LblAmtPaymentA.Text = "720A  Amount of cash withdrawal in excess of Rs. 1 crore"
            End If
            TxtPaymentAmtB.Text = ""

            TxtPaymentAmtB.Visible = False
            LblAmtPaymentB.Visible = False
            LblAmtPaymentA.Top = 52
            LblAmtPaymentB.Top = 75
            TxtPaymentAmtA.Top = 52
            TxtPaymentAmtB.Top = 75
            ' Only while the form is not yet shown, the checkbox's CheckedChanged handler is
            ' called directly, passing this event's sender and args.
            If Not IsFormShown Then chkBox194N3Preceeding_CheckedChanged(sender, e)
        ElseIf (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2020 And DateTimePicker1.Value >= CDate("01/07/2020") And cmbOtherSectionCode.Items(e.Position).Text = "194NF" Then
            ' For 194NF the checkbox is shown and both boxes appear, with B above A (B at 52, A at
            ' 75). This is the reverse of the single-box 194N layout. Label A is worded 419C or
            ' 720C according to the form.
            chkBox194N3Preceeding.Left = Lbl14.Left

            chkBox194N3Preceeding.Visible = True
            TxtPaymentAmtB.Visible = True
            LblAmtPaymentB.Visible = True
            If gCurrentFormCode = "26Q" Then
                LblAmtPaymentA.Text = "419C  Amount of cash withdrawal in excess of Rs. 1 crore"
            ElseIf gCurrentFormCode = "27Q" Then
                LblAmtPaymentA.Text = "720C  Amount of cash withdrawal in excess of Rs. 1 crore"
            End If

            LblAmtPaymentB.Top = 52
            LblAmtPaymentA.Top = 75
            TxtPaymentAmtA.Top = 75
            TxtPaymentAmtB.Top = 52
            If Not IsFormShown Then chkBox194N3Preceeding_CheckedChanged(sender, e)
        Else
            ' Every other section hides B the same way as A: it is zeroed only once IsFormShown is
            ' set.
            If IsFormShown Then
                TxtPaymentAmtB.Text = 0
                TxtPaymentAmtB.Visible = False
                LblAmtPaymentB.Visible = False
            Else
                TxtPaymentAmtB.Visible = False
                LblAmtPaymentB.Visible = False
            End If
        End If
        ' Box A is re-enabled on every accepted change, so leaving 194NF does not keep it disabled
        ' for the next section.
        TxtPaymentAmtA.Enabled = True
        If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And cmbOtherSectionCode.Items(e.Position).Text = "194NF" Then


            ' For 194NF the checkbox's current state decides which box can be edited. Unchecked
            ' zeroes and disables A and enables B; checked zeroes and disables B and enables A.
            ' Either way, only one amount is ever editable.
            If Not chkBox194N3Preceeding.Checked Then
                TxtPaymentAmtA.Text = 0
                TxtPaymentAmtA.Enabled = False
                TxtPaymentAmtB.Enabled = True
            Else
                TxtPaymentAmtB.Text = 0
                TxtPaymentAmtB.Enabled = False
                TxtPaymentAmtA.Enabled = True
            End If
        End If

        ' The target item's text is passed, because cmbOtherSectionCode.Text still holds the old
        ' selection while this event runs.
        ShowHide26Q27QSectionMsg194I194A194NRevised(cmbOtherSectionCode.Items(e.Position).Text)

    End Sub
End Class
