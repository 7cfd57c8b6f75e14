' Lets the user pick recipients of one section in the RecpLV grid and turn the ticked rows into
' Crystal Reports output: a viewer, PDF files, a digital-signing run or e-mails. Section, month
' and the all, not-issued and PAN filters clear the grid and refill it from rp16 queries through
' FillListRecp. R1, R2 and the range button change only the tick boxes. btnok_Click dispatches to
' the output routines, which fill rp16's temp table per recipient, load a report file, set its
' formula fields, then show or export it. bSkipMonthReload stops month-text changes from reloading
' the grid mid-loop, and Option Compare Text makes each = and <> string comparison here
' case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI

Public Class frm16AAllEmp
    ''' <summary>
    ''' Reader field shared by FillMonth and FillSeries, each of which closes it after reading.
    ''' Methods that declare their own local dr shadow this field, so it is not touched there.
    ''' </summary>
    Dim dr As OleDb.OleDbDataReader
    ''' <summary>
    ''' Single instance through which this form runs every recipient and month query, the series and
    ''' status updates, and the temp-table calls createtemp_16A, FillTemp_16A and droptemp_16A.
    ''' </summary>
    Dim rp16 As New clsForm16A
    Dim rp As New clsReport
    ''' <summary>
    ''' Organisation id used as the first argument of nearly every query. It is copied from
    ''' My.Settings.gCurrentOrgID on activation, on load and again at the start of most handlers, so
    ''' each query uses the organisation that is current when it runs.
    ''' </summary>
    Dim D_OrgCode As String = ""
    Dim SelectedEmp As Integer = 0
    ''' <summary>
    ''' Raised by the report routines while they write a quarter's month name into cmbmonth. While
    ''' it is set, cmbmonth_SelectedIndexChanged returns at once instead of clearing RecpLV in the
    ''' middle of a loop that is still reading the ticked rows.
    ''' </summary>
    Dim bSkipMonthReload As Boolean = False
    ''' <summary>
    ''' Extra filter passed unchanged to the recipient queries in the all-recipients, not-issued,
    ''' section, month and PAN-list handlers; txtPAN_TextChanged passes an empty string in its
    ''' place.
    ''' </summary>
    Public findText As String
    ''' <summary>
    ''' After the designer controls are built, turns on WS_EX_COMPOSITED for the form's window by
    ''' reading its extended style, OR-ing the flag in and writing it back, so the other style bits
    ''' are kept.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim exstyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED makes Windows paint the window and its child controls in one
        ' double-buffered pass, which reduces flicker while the grid and the many controls toggled
        ' by the handlers redraw.
        exstyle = exstyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exstyle)
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Re-reads the organisation id each time the form is activated, so the next query uses
    ''' whatever organisation is current when the user returns to this form.
    ''' </summary>
    Private Sub frm16AAllEmp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        D_OrgCode = My.Settings.gCurrentOrgID

    End Sub

    ''' <summary>
    ''' Sets the fixed size and decides whether the month combo is shown. It then fills the section,
    ''' month and series combos in that order before resetting the selection controls. D_OrgCode
    ''' must be set before FillSection because the section and month queries take it as their first
    ''' argument.
    ''' </summary>
    Private Sub frm16AAllEmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Width = 456
        Me.Height = 645
        ' For years after 2009 the month choice is hidden; the section and month handlers and the
        ' report routines then work per quarter from gCurrentQuarter. For 2009 and earlier the
        ' user picks a single month or "For all months".
        If gCurrentFinyear > 2009 Then
            cmbmonth.Visible = False
            Label9.Visible = False
        Else
            Label9.Visible = True
            cmbmonth.Visible = True
        End If
        D_OrgCode = My.Settings.gCurrentOrgID
        ' FillSection selects the first section when none is selected. When that raises
        ' cmbsection_SelectedIndexChanged, the month list is rebuilt and RecpLV is loaded before
        ' the next lines run.
        Call FillSection()
        Call FillMonth()
        ' FillSeries copies the series name and starting number chosen on frmAuthorisedReportInfo
        ' into this form's series controls.
        Call FillSeries()
        Label1.Text = ""
        chkPrintCerti.Checked = False
        ' Both range boxes get the shared contextmenuobj menu in place of their default text-box
        ' menu.
        txtrange1.ContextMenu = contextmenuobj
        txtrange2.ContextMenu = contextmenuobj
        rbrange.Visible = False
        ' Checking R1 runs R1_CheckedChanged, which ticks every row already loaded into RecpLV, so
        ' all recipients start selected.
        R1.Checked = True


    End Sub

    ''' <summary>
    ''' Appends one grid row per record of the given reader and closes the reader. The reader's
    ''' first four columns go into cells 1 to 4, and cell 0 is the tick box, started unticked. Rows
    ''' are added, never replaced, so callers clear RecpLV first; the PAN handlers call this once
    ''' per matching recipient to build up the list. An empty reader adds nothing but still unchecks
    ''' the selection radio buttons.
    ''' </summary>
    Private Sub FillListRecp(ByVal dr1 As OleDb.OleDbDataReader)
        Try
            Dim index As Integer = 0
            While dr1.Read
                ' Growing RowCount by one adds a blank row at the end; RowCount - 1 is then that
                ' new row's index.
                RecpLV.RowCount += 1
                index = RecpLV.RowCount - 1
                RecpLV.Rows(index).Cells(0).Value = False
                RecpLV.Rows(index).Cells(1).Value = dr1(0).ToString
                RecpLV.Rows(index).Cells(2).Value = dr1(1).ToString
                ' Cell 3 holds the reader's third column. The print, mail and export routines
                ' later read this cell as the recipient id that they pass to UpdateStatus,
                ' totalPaid and FillTemp_16A and match against temp_16A.DeducteeId.
                RecpLV.Rows(index).Cells(3).Value = dr1(2).ToString
                RecpLV.Rows(index).Cells(4).Value = dr1(3).ToString
            End While
            dr1.Close()
            ' After a reload none of the select-all, clear-all or range options shows as chosen,
            ' which matches the new rows, all of which start unticked.
            R1.Checked = False
            R2.Checked = False
            rbrange.Checked = False
        Catch ex As Exception
            ' On a read error the message is shown and logged; rows added before the error stay in
            ' the grid.
            ShowMessage("Error Description  :  " & ex.Message.ToString(), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Hides the not-issued, PAN and range controls, clears their text and the grid, then reloads
    ''' every recipient of the selected section for the current year. chkPrintCerti.Checked is
    ''' passed straight to the query as its Boolean argument, so the box changes which rows rp16
    ''' returns, not how they are shown.
    ''' </summary>
    Private Sub rbAllRecp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAllRecp.CheckedChanged
        Try
            D_OrgCode = My.Settings.gCurrentOrgID

            cmbCertificate.Visible = False
            cmbPAN.Visible = False
            txtPAN.Visible = False
            cmbmoreall.Visible = False
            txtrange1.Visible = False
            txtrange2.Visible = False
            Label6.Visible = False
            btnrange.Visible = False
            R1.Checked = False
            R2.Checked = False
            rbrange.Checked = False
            txtPAN.Text = String.Empty
            txtrange1.Text = String.Empty
            txtrange2.Text = String.Empty
            RecpLV.Rows.Clear()
            If chkPrintCerti.Checked Then
                ' A specific month uses the overload that takes the month name plus an empty
                ' trailing argument; "For all months" uses the shorter overload without a month.
                If cmbmonth.Text <> "For all months" Then
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, True, findText, ""))
                Else
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, True, findText))
                End If
            Else
                If cmbmonth.Text <> "For all months" Then

                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, False, findText, ""))
                Else
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, False, findText))
                End If
            End If

        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Select-all: hides and empties the range controls, then sets the tick box of every row to
    ''' True. The body does not test R1.Checked, so whatever raises this event ticks all rows. With
    ''' an empty grid the loop runs from 0 to -1 and does nothing.
    ''' </summary>
    Private Sub R1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R1.CheckedChanged
        Try
            txtrange1.Visible = False
            txtrange2.Visible = False
            Label6.Visible = False
            btnrange.Visible = False
            txtrange1.Text = String.Empty
            txtrange2.Text = String.Empty
            Dim count As Integer = 0
            Dim i As Integer = RecpLV.RowCount - 1
            For count = 0 To i
                If RecpLV.Rows(count).Cells(0).Value = False Then
                    RecpLV.Rows(count).Cells(0).Value = True
                End If
            Next
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clear-all, the mirror of R1_CheckedChanged: every ticked row is set back to False, and it
    ''' likewise does not look at R2.Checked.
    ''' </summary>
    Private Sub R2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R2.CheckedChanged

        Try
            txtrange1.Visible = False
            txtrange2.Visible = False
            Label6.Visible = False
            btnrange.Visible = False
            txtrange1.Text = String.Empty
            txtrange2.Text = String.Empty
            Dim count As Integer = 0
            Dim i As Integer = RecpLV.RowCount - 1
            For count = 0 To i
                If RecpLV.Rows(count).Cells(0).Value = True Then
                    RecpLV.Rows(count).Cells(0).Value = False
                End If
            Next
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows cmbmoreall, hides the PAN and range controls and clears the grid, then asks rp16 for
    ''' the recipients as a DataTable instead of a reader. The table's rows are not put into RecpLV
    ''' here; the table only decides how many batch-size entries cmbmoreall offers.
    ''' </summary>
    Private Sub rbnotissued_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnotissued.CheckedChanged
        Try
            cmbCertificate.Visible = False
            cmbPAN.Visible = False
            txtPAN.Visible = False
            cmbmoreall.Visible = True
            txtrange1.Visible = False
            txtrange2.Visible = False
            Label6.Visible = False
            btnrange.Visible = False
            R1.Checked = False
            R2.Checked = False
            rbrange.Checked = False
            txtPAN.Text = String.Empty
            txtrange1.Text = String.Empty
            txtrange2.Text = String.Empty
            D_OrgCode = My.Settings.gCurrentOrgID
            Dim dt As New DataTable
            RecpLV.Rows.Clear()



            If chkPrintCerti.Checked Then
                If cmbmonth.Text <> "For all months" Then
                    dt = rp16.getRecipient_dt(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, True, findText)
                Else
                    dt = rp16.getRecipient_dt(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, True, findText)
                End If
            Else
                If cmbmonth.Text <> "For all months" Then
                    dt = rp16.getRecipient_dt(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, False, findText)
                Else
                    dt = rp16.getRecipient_dt(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, False, findText)
                End If


            End If

            cmbmoreall.Items.Clear()

            ' Batches hold 250 rows. With 600 rows, Floor(600 / 250) = 2 entries of "250" are
            ' added plus the remainder 600 Mod 250 = 100, so the list reads 250, 250, 100. Exactly
            ' 500 rows gives two entries and no remainder entry. With 250 rows or fewer the list
            ' stays empty and nothing is selected.
            If dt.Rows.Count > 250 Then
                Dim approx As Integer = dt.Rows.Count
                Dim count17 As Integer = Math.Floor(approx / 250)
                Dim rmder As Integer = approx Mod 250
                Dim cnt As Integer
                cmbmoreall.Items.Clear()

                For cnt = 0 To count17 - 1
                    cmbmoreall.Items.Add("250")
                Next
                If Not rmder = 0 Then
                    cmbmoreall.Items.Add(CStr(rmder))
                End If
                ' The list cannot be empty here, because count17 is at least 1 whenever there are
                ' more than 250 rows.
                cmbmoreall.SelectedIndex = 0


            End If
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Switches to PAN search: shows cmbPAN, hides the other filters and the typed-PAN box, and
    ''' resets the range controls, then offers three fixed choices. After Items.Clear no item is
    ''' selected, so setting index 0 is a change; when it raises cmbPAN_SelectedIndexChanged the
    ''' grid is loaded for the first choice.
    ''' </summary>
    Private Sub rbPAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPAN.CheckedChanged
        Try
            cmbCertificate.Visible = False
            cmbPAN.Visible = True
            txtPAN.Visible = False
            cmbmoreall.Visible = False
            txtrange1.Visible = False
            txtrange2.Visible = False
            Label6.Visible = False
            btnrange.Visible = False
            R1.Checked = False
            R2.Checked = False
            rbrange.Checked = False
            txtPAN.Text = String.Empty
            txtrange1.Text = String.Empty
            txtrange2.Text = String.Empty
            cmbPAN.Items.Clear()
            cmbPAN.Items.Add("PANNOTAVBL")
            cmbPAN.Items.Add("PANAPPLIED")
            cmbPAN.Items.Add("ENTER PAN")
            cmbPAN.SelectedIndex = 0
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the month list and reloads RecpLV for the newly chosen section. Every query here
    ''' passes SectionSelectedONForm16A as an extra filter, which the month handler does not.
    ''' </summary>
    Private Sub cmbsection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbsection.SelectedIndexChanged
        FillMonth()
        RecpLV.Rows.Clear()
        D_OrgCode = My.Settings.gCurrentOrgID

        ' After 2009 the query takes the first month name of the current quarter instead of the
        ' month combo. Quarters 0 and 1 give April, 2 gives July, 3 October and 4 January; any
        ' other quarter value leaves cmbqtr empty.
        If gCurrentFinyear > 2009 Then
            Dim cmbqtr As String = ""
            If gCurrentQuarter = 0 Then
                cmbqtr = "April"
            ElseIf gCurrentQuarter = 1 Then
                cmbqtr = "April"
            ElseIf gCurrentQuarter = 2 Then
                cmbqtr = "July"
            ElseIf gCurrentQuarter = 3 Then
                cmbqtr = "October"
            ElseIf gCurrentQuarter = 4 Then
                cmbqtr = "January"
            End If
            If chkPrintCerti.Checked Then
                Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbqtr, True, findText, SectionSelectedONForm16A))
            Else
                Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbqtr, False, findText, SectionSelectedONForm16A))
            End If

        Else
            ' For 2009 and earlier the chosen month, or the all-months overload, decides the
            ' query, as in rbAllRecp_CheckedChanged, with the section filter added.
            If chkPrintCerti.Checked Then
                If cmbmonth.Text <> "For all months" Then
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, True, findText, SectionSelectedONForm16A))
                Else
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, True, findText, SectionSelectedONForm16A, ""))
                End If
            Else
                If cmbmonth.Text <> "For all months" Then
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, False, findText, SectionSelectedONForm16A))
                Else
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, False, findText, SectionSelectedONForm16A, ""))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads RecpLV when the month changes. The guard returns at once while the report routines
    ''' set cmbmonth.Text themselves, so the grid they are iterating is not cleared.
    ''' </summary>
    Private Sub cmbmonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbmonth.SelectedIndexChanged
        If bSkipMonthReload Then Exit Sub
        D_OrgCode = My.Settings.gCurrentOrgID
        RecpLV.Rows.Clear()
        ' Same quarter-to-month mapping as cmbsection_SelectedIndexChanged. For years after 2009
        ' this quarter month replaces the combo's text in the query, so the visible choice has no
        ' effect on the rows returned.
        Dim cmbqtr As String = ""
        If gCurrentQuarter = 0 Then
            cmbqtr = "April"
        ElseIf gCurrentQuarter = 1 Then
            cmbqtr = "April"
        ElseIf gCurrentQuarter = 2 Then
            cmbqtr = "July"
        ElseIf gCurrentQuarter = 3 Then
            cmbqtr = "October"
        ElseIf gCurrentQuarter = 4 Then
            cmbqtr = "January"
        End If

        If chkPrintCerti.Checked Then
            If gCurrentFinyear > 2009 Then
                Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbqtr, True, findText, ""))
            Else
                If cmbmonth.Text <> "For all months" Then
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, True, findText, ""))
                Else
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, True, findText))
                End If
            End If

        Else
            If gCurrentFinyear > 2009 Then
                Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbqtr, False, findText, ""))
            Else
                If cmbmonth.Text <> "For all months" Then
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, False, findText, ""))
                Else
                    Call FillListRecp(rp16.getRecipient(D_OrgCode, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, False, findText))
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Loads recipients by PAN category in two stages. First, get_Recipent_pan_detail returns the
    ''' matching values, which are collected in mypan. Then each value is looked up for the current
    ''' section, year and month, and each hit's DeducteeId is used to append that recipient's rows
    ''' through FillListRecp.
    ''' </summary>
    Private Sub cmbPAN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPAN.SelectedIndexChanged
        Try
            D_OrgCode = My.Settings.gCurrentOrgID
            txtrange1.Visible = False
            txtrange2.Visible = False
            Label6.Visible = False
            btnrange.Visible = False
            rbrange.Checked = False
            R1.Checked = False
            R2.Checked = False
            txtrange1.Text = String.Empty
            txtrange2.Text = String.Empty
            txtPAN.Text = String.Empty
            ' Only the "ENTER PAN" choice needs typed input, so txtPAN is shown just for it;
            ' typing there is handled by txtPAN_TextChanged.
            If cmbPAN.Text = "ENTER PAN" Then
                txtPAN.Visible = True
            Else
                txtPAN.Visible = False
            End If
            Dim dr As OleDb.OleDbDataReader
            Dim i As Integer = 0
            RecpLV.Rows.Clear()
            ' mypan is filled from index 1: ReDim Preserve grows it by one per record and the
            ' value goes into i + 1, so index 0 stays unused. Three records give mypan(1) to
            ' mypan(3) and i = 3, which becomes the loop's upper bound. No records give i = 0, and
            ' the loop does not run.
            dr = rp16.get_Recipent_pan_detail(D_OrgCode, cmbPAN.Text, findText)
            Dim mypan() As String
            ReDim mypan(0)
            While (dr.Read)
                ReDim Preserve mypan(i + 1)
                mypan(i + 1) = dr(0).ToString
                i = i + 1
            End While
            dr.Close()
            Dim max As Integer = i
            Dim a As Integer
            For a = 1 To max

                ' Closes the previous pass's reader before dr is pointed at a new one; on the
                ' first pass it is the list reader, already closed.
                If Not dr.IsClosed Then dr.Close()

                If chkPrintCerti.Checked Then
                    If cmbmonth.Text <> "For all months" Then
                        dr = rp16.get_Pan_Recepient(D_OrgCode, mypan(a).ToString, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, True)
                    Else
                        dr = rp16.get_Pan_Recepient(D_OrgCode, mypan(a).ToString, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, True)
                    End If
                Else
                    If cmbmonth.Text <> "For all months" Then
                        dr = rp16.get_Pan_Recepient(D_OrgCode, mypan(a).ToString, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, False)
                    Else
                        dr = rp16.get_Pan_Recepient(D_OrgCode, mypan(a).ToString, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, False)
                    End If

                End If

                ' Only the first row of each per-PAN result is read, and its DeducteeId column
                ' selects the recipient rows to append. A PAN with no rows for the current section
                ' and period adds nothing.
                If dr.HasRows Then
                    dr.Read()
                    If chkPrintCerti.Checked Then
                        If cmbmonth.Text <> "For all months" Then
                            Call FillListRecp(rp16.getRecipient_deductee(D_OrgCode, dr("DeducteeId"), Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, True))
                        Else
                            Call FillListRecp(rp16.getRecipient_deductee(D_OrgCode, dr("DeducteeId"), Strings.Left(gCurrentFinyear, 4), cmbsection.Text, True))
                        End If

                    Else
                        If cmbmonth.Text <> "For all months" Then
                            Call FillListRecp(rp16.getRecipient_deductee(D_OrgCode, dr("DeducteeId"), Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, False))
                        Else
                            Call FillListRecp(rp16.getRecipient_deductee(D_OrgCode, dr("DeducteeId"), Strings.Left(gCurrentFinyear, 4), cmbsection.Text, False))
                        End If

                    End If

                End If
            Next
            ' Closes the last reader opened in the loop, or the already closed list reader when
            ' the loop did not run.
            dr.Close()
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Ticks a 1-based, inclusive range of grid rows. Both boxes must be filled, the first may not
    ''' exceed the second, and the second may not exceed the number of rows. Each failed check shows
    ''' a message and leaves the ticks unchanged.
    ''' </summary>
    Private Sub btnrange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnrange.Click
        Try
            If txtrange1.Text = "" Or txtrange2.Text = "" Then
                ShowMessage("Please enter range")
                Exit Sub
            Else
                If Convert.ToInt32(txtrange1.Text) > Convert.ToInt32(txtrange2.Text) Then
                    ShowMessage("First Value can not be more than second value")
                    Exit Sub
                End If
                If Convert.ToInt32(txtrange2.Text) > RecpLV.RowCount Then
                    ShowMessage("Range can not be more than total recipients.")
                    Exit Sub
                End If
            End If
            Dim fromvalue As Integer = Convert.ToInt32(txtrange1.Text)
            Dim tovalue As Integer = Convert.ToInt32(txtrange2.Text)
            Dim i As Integer
            Dim j As Integer
            ' All ticks are cleared first, so after the click exactly the rows in the range are
            ' selected, rather than the range being added to an earlier selection.
            For i = 0 To RecpLV.RowCount - 1
                If RecpLV.Rows(i).Cells(0).Value = True Then
                    RecpLV.Rows(i).Cells(0).Value = False
                End If
            Next
            ' Grid indexes start at 0, hence j - 1. A range from 3 to 5 ticks the rows at indexes
            ' 2, 3 and 4, which are the third to fifth recipients listed.
            For j = fromvalue To tovalue
                If RecpLV.Rows(j - 1).Cells(0).Value = False Then
                    RecpLV.Rows(j - 1).Cells(0).Value = True
                End If
            Next
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reveals the range boxes and button only when the option becomes checked. Unchecking leaves
    ''' them as they are; the other handlers hide them.
    ''' </summary>
    Private Sub rbrange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbrange.CheckedChanged

        If rbrange.Checked Then
            txtrange1.Visible = True
            txtrange2.Visible = True
            Label6.Visible = True
            btnrange.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Main action. When frmAuthorisedReportInfo's button name is "Email", compared
    ''' case-insensitively under Option Compare Text, everything goes to MailReport. Otherwise at
    ''' least one row must be ticked. The new-format checkbox on frmAuthorisedReportInfo then
    ''' chooses between the single combined viewer built here and PrintReport.
    ''' </summary>
    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        If frmAuthorisedReportInfo.sButtonName = "Email" Then
            Call MailReport()
        Else
            Dim b As Boolean = False
            ' Stops at the first ticked row; only whether any row is ticked matters here.
            For i As Integer = 0 To RecpLV.RowCount - 1
                If RecpLV.Rows(i).Cells(0).Value = True Then
                    b = True
                    Exit For
                End If
            Next
            If RecpLV.RowCount <= 0 Or b = False Then
                Call getMessageBox("No Receipint Selected to Print")
                Exit Sub
            End If
            If frmAuthorisedReportInfo.chknewformat.Checked Then
                Dim Rpath As String

                Dim finyear As String = Strings.Left(gCurrentFinyear, 4)
                Dim serial As String = ""
                Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Dim report_form As New frmrptorganisation
                Dim rcpt As String = ""
                Dim RcptAll As String = ""
                Dim D_Num() As String
                ' Joins the cell-3 ids of the ticked rows with semicolons, so ids A1 and B2 give
                ' "A1;B2". The IIf keeps the first id from getting a leading separator.
                For i As Integer = 0 To RecpLV.RowCount - 1
                    If RecpLV.Rows(i).Cells(0).Value = True Then
                        rcpt = RecpLV.Rows(i).Cells(3).Value.ToString
                        RcptAll = IIf(Trim(RcptAll) = "", rcpt, RcptAll & ";" & rcpt)
                    End If
                Next
                ' An empty joined string means no ticked row produced an id, so nothing is
                ' printed.
                If Trim(RcptAll) = "" Then
                    ShowMessage(" No Reciepent Selected to Print")
                    Exit Sub
                End If
                ' Split turns the joined string back into one id per ticked row, in grid order.
                D_Num = Split(RcptAll.Trim, ";")
                ' The temp table is created once and then filled with one call per recipient, so
                ' all ticked recipients are written into it before the report is loaded.
                rp16.createtemp_16A()
                For i As Integer = 0 To D_Num.Length - 1
                    ' When a series is chosen, each recipient takes the next number: the start
                    ' from txtSeries plus its position i, stored through UpdateSeries16A and
                    ' turned into the printed serial. Series "B" with start 7 gives B 0007, B 0008
                    ' and so on. The " 000" prefix is fixed, so 125 gives B 000125, not a padded
                    ' width. With "None" the serial stays empty.
                    If cmbseries.Text <> "None" Then
                        rp16.UpdateSeries16A(CInt(txtSeries.Text) + i, D_OrgCode, cmbseries.Text)
                        serial = cmbseries.Text & " 000" & CStr(CInt(txtSeries.Text) + i)
                    End If
                    ' Writes one recipient into the temp table. The second argument is the id from
                    ' the current row of frmAuthorisedReportInfo's authorised-person grid, so that
                    ' grid needs a current row before OK is pressed.
                    rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, D_Num(i), CInt(finyear), "0", cmbsection.Text, "", "", 0, serial, "", "")
                Next
                ' gCurrentFormCode picks the report file and the viewer title: "16A" uses
                ' form16Arpt.rpt, and any other code uses form27DArpt.rpt.
                If gCurrentFormCode = "16A" Then
                    Rpath = Application.StartupPath & "/Reports/form16Arpt.rpt"
                    report_form.Text = "Report 16A"
                Else
                    Rpath = Application.StartupPath & "/Reports/form27DArpt.rpt"
                    report_form.Text = "Report 27D"
                End If

                ' A missing report file ends the action with a message, leaving the temp table in
                ' place and the form open.
                If Not System.IO.File.Exists(Rpath) Then
                    ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Sub
                End If
                rpt.Load(Rpath)
                ' Formula texts are Crystal string literals, so the place and date are wrapped in
                ' single quotes after QReplace is applied to the typed text.
                rpt.DataDefinition.FormulaFields.Item("place").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QPlace.Text) & "'"
                rpt.DataDefinition.FormulaFields.Item("date").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QDate.Text) & "'"
                ' For a single month, the selection keeps the year's transactions paid in that
                ' month. The month name is put into a parseable day-month-year string and DatePart
                ' takes the month number back out, so April gives datepart("m", ...)=4. For all
                ' months, it keeps every transaction of the year that has a non-blank challan id.
                If cmbmonth.Text <> "For all months" Then
                    rpt.RecordSelectionFormula = "datepart(""m"", {DeducteeTransactions.DateAmountPaid})=" & DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 09")) & " and {DeducteeTransactions.FinYear}=" & finyear & ""
                Else
                    rpt.RecordSelectionFormula = "{DeducteeTransactions.FinYear}=" & finyear & " and trim({DeducteeTransactions.Challanid}) <>''"
                End If

                ' The report is connected through setReportConnection before being handed to the
                ' viewer, which is shown modally and maximised.
                report_form.crv1.Refresh()
                rpt = setReportConnection(rpt)
                report_form.crv1.ReportSource = rpt
                report_form.crv1.ShowGroupTreeButton = True
                report_form.WindowState = FormWindowState.Maximized
                report_form.ShowDialog(Me)
                ' droptemp_16A runs only after the modal viewer closes, so the temp table exists
                ' for as long as the report is being viewed; the form then closes.
                rp16.droptemp_16A()
                Me.Close()
            Else
                ' Old-format output goes through PrintReport, which asks about digital signing and
                ' PDF export itself.
                Call PrintReport()
            End If
        End If
    End Sub
    ''' <summary>
    ''' E-mail path. It repeats OK's ticked-row check, then sends old-format output to
    ''' Email_PrintReport, which mails one report per recipient. The new-format branch builds the
    ''' combined report as btnok_Click does and passes it to ExportPDF_sendEMail instead of a
    ''' viewer.
    ''' </summary>
    Private Sub MailReport()
        Try
            Dim check As Boolean = False
            For i As Integer = 0 To RecpLV.RowCount - 1
                If RecpLV.Rows(i).Cells(0).Value = True Then
                    check = True
                    Exit For
                End If
            Next
            If RecpLV.RowCount <= 0 Or check = False Then
                Call getMessageBox("No Receipint Selected to Print")
                Exit Sub
            End If
            If frmAuthorisedReportInfo.chknewformat.Checked = False Then

                If frmAuthorisedReportInfo.sButtonName.ToLower = "email".ToLower Then
                    Call Email_PrintReport()
                Else
                    Call PrintReport()
                End If
            Else
                Dim Rpath As String
                Dim finyear As String = Strings.Left(gCurrentFinyear, 4)
                Dim serial As String = ""
                Dim i As Integer
                Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Dim report_form As New frmrptorganisation
                Dim rcpt As String = ""
                Dim RcptAll As String = ""
                Dim D_Num() As String
                For i = 0 To RecpLV.RowCount - 1
                    If RecpLV.Rows(i).Cells(0).Value = True Then
                        rcpt = RecpLV.Rows(i).Cells(3).Value.ToString
                        RcptAll = IIf(Trim(RcptAll) = "", rcpt, RcptAll & ";" & rcpt)
                    End If
                Next
                If Trim(RcptAll) = "" Then
                    ShowMessage(" No Reciepent Selected to Print")
                    Exit Sub
                End If
                D_Num = Split(RcptAll.Trim, ";")
                ' Same temp-table fill as in btnok_Click: one FillTemp_16A call per split id, each
                ' after an optional series number.
                rp16.createtemp_16A()
                For i = 0 To D_Num.Length - 1
                    If cmbseries.Text <> "None" Then
                        rp16.UpdateSeries16A(CInt(txtSeries.Text) + i, D_OrgCode, cmbseries.Text)
                        serial = cmbseries.Text & " 000" & CStr(CInt(txtSeries.Text) + i)
                    End If
                    rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, D_Num(i), CInt(finyear), "0", cmbsection.Text, "", "", 0, serial, "", "")
                Next
                If gCurrentFormCode = "16A" Then
                    Rpath = Application.StartupPath & "/Reports/form16Arpt.rpt"
                    report_form.Text = "Report 16A"
                Else
                    Rpath = Application.StartupPath & "/Reports/form27DArpt.rpt"
                    report_form.Text = "Report 27D"
                End If
                If Not System.IO.File.Exists(Rpath) Then
                    ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The place and date formulas and the record selection follow btnok_Click exactly.
                rpt.Load(Rpath)
                rpt.DataDefinition.FormulaFields.Item("place").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QPlace.Text) & "'"
                rpt.DataDefinition.FormulaFields.Item("date").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QDate.Text) & "'"
                If cmbmonth.Text <> "For all months" Then
                    rpt.RecordSelectionFormula = "datepart(""m"", {DeducteeTransactions.DateAmountPaid})=" & DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 09")) & " and {DeducteeTransactions.FinYear}=" & finyear & ""
                Else
                    rpt.RecordSelectionFormula = "{DeducteeTransactions.FinYear}=" & finyear & " and trim({DeducteeTransactions.Challanid}) <>''"
                End If
                ' The exported file name and the report title depend on whether the form code is
                ' "16A".
                If gCurrentFormCode = "16A" Then
                    ExportPDF_sendEMail(Application.StartupPath & "/ExportReport16A" & i & ".pdf", "Report 16A", rpt, D_Num(i))

                Else
                    ExportPDF_sendEMail(Application.StartupPath & "/ExportReport27D" & i & ".pdf", "Report 27D", rpt, D_Num(i))
                End If
                ' The temp table is dropped once the export call returns, then the form closes.
                rp16.droptemp_16A()
                Me.Close()
            End If
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub EmailReport()
        Try
            Dim objsection As New Section
            Dim giv_FinYear As Integer = Strings.Left(gCurrentFinyear, 4)
            Dim i As Integer
            Dim er As String = ""
            Dim paidamt As Double

            Dim serial As String = ""
            For i = 0 To RecpLV.RowCount - 1
                rp16.createtemp_16A()
                If RecpLV.Rows(i).Cells(0).Value = True Then
                    If cmbseries.Text <> "None" Then
                        rp16.UpdateSeries16A(CInt(txtSeries.Text) + i, D_OrgCode, cmbseries.Text)
                        serial = cmbseries.Text & " 000" & CStr(CInt(txtSeries.Text) + i)
                    End If
                    er = RecpLV.Rows(i).Cells(3).Value.ToString
                    rp16.UpdateStatus(D_OrgCode, er, cmbsection.Text, CStr(giv_FinYear))

                    If cmbmonth.Text = "For all months" Then
                        paidamt = rp16.totalPaid(er, CStr(giv_FinYear), cmbsection.Text)
                        rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(0), cmbsection.Text, "", objsection.getTextFormCode(cmbsection.Text), paidamt, serial, "", "")
                    Else
                        paidamt = rp16.totalPaid(er, CStr(giv_FinYear), cmbsection.Text, DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 08")))
                        rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(CDate("01 " & cmbmonth.Text & " 08")), cmbsection.Text, "", objsection.getTextFormCode(cmbsection.Text), paidamt, serial, "", "")

                    End If

                End If
                Dim report_16A As String = ""
                Dim report_form As New frmrptorganisation
                Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                report_16A = Application.StartupPath & "\Reports\frm16Arpt.rpt"

                If Not System.IO.File.Exists(report_16A) Then
                    Throw New Exception("Unable to locate report file:" & vbNewLine & report_16A)
                End If
                rpt.Load(report_16A)

                rpt.DataDefinition.FormulaFields.Item("place").Text = "'" & frmAuthorisedReportInfo.txt24QPlace.Text & "'"
                rpt.DataDefinition.FormulaFields.Item("date").Text = "'" & frmAuthorisedReportInfo.txt24QDate.Text & "'"
                rpt.DataDefinition.FormulaFields.Item("name").Text = "'" & frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(1).Value.ToString & "'"
                rpt.DataDefinition.FormulaFields.Item("designation").Text = "'" & frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(3).Value.ToString & "'"

                rpt.Refresh()
                rpt.Refresh()

                rp16.droptemp_16A()
                Call ExportPDF_sendEMail(Application.StartupPath & "/ExportReport16A.pdf", "Report 16A", rpt, er)
            Next
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Mails one report per ticked recipient. For each ticked row it creates the temp table,
    ''' assigns a serial and updates the status. It writes the recipient's total and amount in
    ''' words, loads the chosen report file and fills its formula fields. It then hands the report
    ''' to ExportPDF_sendEMail and drops the table before the next row. One confirmation appears at
    ''' the end if any send reported success, and the form closes once the loop finishes.
    ''' </summary>
    Private Sub Email_PrintReport()
        Try
            Dim objsection As New Section
            Dim giv_FinYear As Integer = Strings.Left(gCurrentFinyear, 4)
            Dim bolsent As Boolean = False
            Dim i As Integer
            Dim er As String = ""
            Dim y As String
            Dim paidamt As Double
            Dim serial As String = ""
            ' Counts only ticked rows, so serial numbers stay consecutive when unticked rows lie
            ' between ticked ones; ticking rows 0 and 5 with start 20 gives 20 and 21.
            Dim seriesIndex As Integer = 0
            For i = 0 To RecpLV.RowCount - 1
                If Not RecpLV.Rows(i).Cells(0).Value = True Then Continue For
                If RecpLV.Rows(i).Cells(0).Value = True Then
                    rp16.createtemp_16A()
                    If cmbseries.Text <> "None" Then
                        rp16.UpdateSeries16A(CInt(txtSeries.Text) + seriesIndex, D_OrgCode, cmbseries.Text)
                        serial = cmbseries.Text & " 000" & CStr(CInt(txtSeries.Text) + seriesIndex)
                        seriesIndex = 1 + seriesIndex
                    End If
                    er = RecpLV.Rows(i).Cells(3).Value.ToString
                    ' UpdateStatus runs for each recipient before its report is built, with the
                    ' section and the four-character year.
                    rp16.UpdateStatus(D_OrgCode, er, cmbsection.Text, CStr(giv_FinYear))

                    y = ""

                    ' After 2009 the amount covers the current quarter. cmbqtr lists the quarter's
                    ' three month numbers, CQt is the first of them, and CQtr is an in-list of the
                    ' three months before. Quarter 2 gives "7,8,9", 7 and " in (4,5,6)"; quarter 4
                    ' gives "1,2,3", 1 and "in (10,11,12)".
                    If gCurrentFinyear > 2009 Then
                        Dim cmbqtr As String = ""
                        Dim CQtr As String = ""
                        Dim CQt As Integer
                        If gCurrentQuarter = 1 Then
                            cmbqtr = "4,5,6"
                            CQt = 4
                            CQtr = " in (1,2,3)"
                        ElseIf gCurrentQuarter = 2 Then
                            cmbqtr = "7,8,9"
                            CQt = 7
                            CQtr = " in (4,5,6)"
                        ElseIf gCurrentQuarter = 3 Then
                            cmbqtr = "10,11,12"
                            CQt = 10
                            CQtr = " in (7,8,9)"
                        ElseIf gCurrentQuarter = 4 Then
                            cmbqtr = "1,2,3"
                            CQt = 1
                            CQtr = "in (10,11,12)"
                        End If

                        paidamt = rp16.totalPaid2010(er, CStr(giv_FinYear), cmbsection.Text, cmbqtr, My.Settings.gCurrentOrgID, CQtr)
                        ' CurrencyToWord's result has its semicolons replaced by spaces before it
                        ' is stored as the amount in words.
                        y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                        rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(CQt), cmbsection.Text, objsection.getFormCodeFromvalue(cmbsection.Text), GetTooltipSectionHeading(objsection.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                    Else
                        ' For 2009 and earlier the amount is either the whole year's total or one
                        ' month's, and FillTemp_16A receives 0 or that month's number as the
                        ' period argument.
                        If cmbmonth.Text = "For all months" Then
                            paidamt = rp16.totalPaid(er, CStr(giv_FinYear), cmbsection.Text)
                            y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                            rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(0), cmbsection.Text, objsection.getFormCodeFromvalue(cmbsection.Text), GetTooltipSectionHeading(objsection.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                        Else

                            ' The month name becomes its number by parsing a day-month-year string
                            ' and taking DatePart, so October gives 10. Text that is not a month
                            ' name makes CDate throw, and the outer Catch reports it.
                            paidamt = rp16.totalPaid(er, CStr(giv_FinYear), cmbsection.Text, DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 08")))
                            y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                            rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 08"))), cmbsection.Text, objsection.getFormCodeFromvalue(cmbsection.Text), objsection.getTextFormCode(cmbsection.Text), paidamt, serial, y, "")
                        End If
                    End If
                End If
                Dim report_form As New frmrptorganisation
                Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Dim Rep_path As String
                ' Report file choice: with chkNew16 ticked, years from 2013 use the ...2013 files
                ' and earlier years use the plain New files, each split by whether the form code
                ' is "27D". With chkNew16 unticked, frm16Arpt.rpt is used for either form code.
                If frmAuthorisedReportInfo.chkNew16.Checked Then
                    If gCurrentFinyear >= 2013 Then
                        If gCurrentFormCode = "27D" Then
                            Rep_path = Application.StartupPath & "\Reports\Newfrm27DrptAll2013.rpt"
                        Else
                            Rep_path = Application.StartupPath & "\Reports\Newfrm16Arpt2013.rpt"
                        End If
                    Else
                        If gCurrentFormCode = "27D" Then
                            Rep_path = Application.StartupPath & "\Reports\Newfrm27DrptAll.rpt"
                        Else
                            Rep_path = Application.StartupPath & "\Reports\Newfrm16Arpt.rpt"
                        End If
                    End If

                Else
                    Rep_path = Application.StartupPath & "\Reports\frm16Arpt.rpt"
                End If

                ' A missing file is raised as an exception, so the outer Catch reports it and the
                ' remaining recipients are not processed.
                If Not System.IO.File.Exists(Rep_path) Then
                    Throw New Exception("Unable to locate report file:" & vbNewLine & Rep_path)
                End If

                rpt.Load(Rep_path)
                ' The place and date come from frmAuthorisedReportInfo's text boxes. The name and
                ' designation come from cells 1 and 3 of its current authorised row. Each is
                ' quoted as a Crystal string literal after QReplace.
                rpt.DataDefinition.FormulaFields.Item("place").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QPlace.Text) & "'"
                rpt.DataDefinition.FormulaFields.Item("date").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QDate.Text) & "'"
                rpt.DataDefinition.FormulaFields.Item("name").Text = "'" & QReplace(frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(1).Value.ToString) & "'"
                rpt.DataDefinition.FormulaFields.Item("designation").Text = "'" & QReplace(frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(3).Value.ToString) & "'"
                If gCurrentFinyear > 2009 Then
                    ' For years after 2009 the summary subreport receives the quarter number, and
                    ' the acknowledgement for this organisation, the selected sections and the
                    ' year is looked up.
                    rpt.Subreports.Item("Summary_of_Tds_in_respect_of_deductee").DataDefinition.FormulaFields.Item("CurrentQuarter").Text = CStr(gCurrentQuarter)
                    Dim objReport As New DataAccessLayer.clsReport()
                    Dim acknow As String = ""
                    Dim dr69 As OleDb.OleDbDataReader
                    ' SectionSelectedONForm16A holds quoted section codes; stripping the quotes
                    ' turns '94C','94J' into 94C,94J.
                    Dim SectList As String = Replace(SectionSelectedONForm16A, "'", "")
                    dr69 = objReport.getAcknowledgmentNumber(D_OrgCode, SectList, gCurrentFinyear)

                    ' Only the first returned row is used, and the quarter picks the column, so
                    ' quarter 3 reads Acknowledgement3. With no row, or a quarter outside 1 to 4,
                    ' the acknowledgement stays empty.
                    If dr69.HasRows Then
                        dr69.Read()
                        If gCurrentQuarter = 1 Then
                            acknow = dr69.Item("Acknowledgement1").ToString
                        End If
                        If gCurrentQuarter = 2 Then
                            acknow = dr69.Item("Acknowledgement2").ToString
                        End If
                        If gCurrentQuarter = 3 Then
                            acknow = dr69.Item("Acknowledgement3").ToString
                        End If
                        If gCurrentQuarter = 4 Then
                            acknow = dr69.Item("Acknowledgement4").ToString
                        End If
                    End If
                    dr69.Close()
                    rpt.Subreports.Item("Summary_of_Tds_in_respect_of_deductee").DataDefinition.FormulaFields.Item("acknowlege").Text = "'" & QReplace(acknow) & "'"

                    Dim strQrtr19A As String = ""
                    ' The flag is raised around the cmbmonth.Text changes below, so the month
                    ' handler does not clear RecpLV while this loop is still reading its ticked
                    ' rows.
                    bSkipMonthReload = True
                    If gCurrentQuarter = 1 Then
                        cmbmonth.Text = "April"
                        strQrtr19A = "April"
                    ElseIf gCurrentQuarter = 2 Then
                        cmbmonth.Text = "July"
                        strQrtr19A = "July"
                    ElseIf gCurrentQuarter = 3 Then
                        cmbmonth.Text = "October"
                        strQrtr19A = "October"
                    ElseIf gCurrentQuarter = 4 Then
                        cmbmonth.Text = "January"
                        strQrtr19A = "January"
                    End If
                    bSkipMonthReload = False
                    ' After 2009 the Month formula gets the quarter's first month name; otherwise
                    ' it gets the month combo's text, which may be "For all months".
                    rpt.DataDefinition.FormulaFields.Item("Month").Text = "'" & Trim(strQrtr19A) & "'"
                Else
                    rpt.DataDefinition.FormulaFields.Item("Month").Text = "'" & Trim(cmbmonth.Text) & "'"
                End If
                Dim epath As String = frmAnnualQuarterReturns.SelectedCode
                ' The PDF name is built from frmAnnualQuarterReturns.SelectedCode. bolsent becomes
                ' True as soon as any one send returns True.
                If ExportPDF_sendEMail(Application.StartupPath & "/ExportReport" & epath & ".pdf", "Report " & epath, rpt, er) Then
                    bolsent = True
                End If
                ' Dropping the table at the end of each pass means the next ticked row starts with
                ' a newly created one.
                rp16.droptemp_16A()
            Next
            If bolsent = True Then
                ShowMessage("Email has been sent successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            End If

            Me.Close()

        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Produces reports for the ticked rows in one of three ways, chosen by two questions:
    ''' digitally signed per-recipient PDFs, plain per-recipient PDFs through export16ARpttoPDF, or
    ''' one combined report shown in a viewer. The temp table is created once at the start and
    ''' receives every ticked recipient in whichever branch runs. The per-recipient paths narrow
    ''' each report to one recipient with a record selection on temp_16A.DeducteeId.
    ''' </summary>
    Private Sub PrintReport()
        Try

            Dim objsection As New Section
            Dim giv_FinYear As Integer = Strings.Left(gCurrentFinyear, 4)
            D_OrgCode = My.Settings.gCurrentOrgID
            Dim i As Integer
            Dim er As String = ""
            Dim y As String
            Dim serial As String = ""
            Dim paidamt As Double

            rp16.createtemp_16A()

            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim Report_16A As String = String.Empty

            ' Answering Yes starts the signing path. The DgSign and DgSign1 folders are deleted
            ' and recreated, one PDF per ticked recipient is exported into DgSign1, and
            ' frmDigitalSignature is then opened.
            If MsgBox("Do you want to add Digital Signature ....", vbYesNo, sProdName) = vbYes Then

                ' sDGCancel is reset here and read again after frmDigitalSignature closes. EMPList
                ' is restarted so it holds only this run's name_PAN entries.
                sDGCancel = False
                EMPList = New List(Of String)
                If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\DgSign") Then
                    ' Errors while deleting the folder are ignored, and the signing run continues.
                    Try

                        System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\DgSign", True)
                    Catch ex As Exception

                    End Try
                End If

                If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\DgSign1") Then
                    Try

                        System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\DgSign1", True)
                    Catch ex As Exception

                    End Try

                End If
                Dim strstartup As String = Application.StartupPath

                CreateDir(strstartup & "\DgSign")
                CreateDir(strstartup & "\DgSign1")

                ' Counts ticked rows only, so serials run on without gaps across unticked rows.
                Dim seriesIndex As Integer = 0
                For i = 0 To RecpLV.RowCount - 1
                    ' A new ReportDocument is made for every row because each one is disposed
                    ' after its export.
                    rpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                    Report_16A = String.Empty
                    If RecpLV.Rows(i).Cells(0).Value = True Then
                        If cmbseries.Text <> "None" Then
                            rp16.UpdateSeries16A(CInt(txtSeries.Text) + seriesIndex, D_OrgCode, cmbseries.Text)
                            serial = cmbseries.Text & " 000" & CStr(CInt(txtSeries.Text) + seriesIndex)
                            seriesIndex = 1 + seriesIndex
                        End If
                        er = RecpLV.Rows(i).Cells(3).Value.ToString
                        rp16.UpdateStatus(D_OrgCode, er, cmbsection.Text, CStr(giv_FinYear))
                        y = ""
                        ' Quarter mapping for years after 2009: cmbqtr lists the quarter's month
                        ' numbers, CQt4 is the first of them, CQt_all is the quarter number
                        ' itself, and CQtr lists the three months before. Quarter 3 gives
                        ' "10,11,12", 10, 3 and " in(7,8,9)".
                        If gCurrentFinyear > 2009 Then
                            Dim cmbqtr As String = ""
                            Dim CQtr As String = ""
                            Dim CQt4 As Integer
                            Dim CQt_all As Integer
                            If gCurrentQuarter = 1 Then
                                cmbqtr = "4,5,6"
                                CQt4 = 4
                                CQtr = " in(1,2,3)"
                                CQt_all = 1
                            ElseIf gCurrentQuarter = 2 Then
                                cmbqtr = "7,8,9"
                                CQt4 = 7
                                CQtr = " in(4,5,6)"
                                CQt_all = 2
                            ElseIf gCurrentQuarter = 3 Then
                                cmbqtr = "10,11,12"
                                CQt4 = 10
                                CQtr = " in(7,8,9)"
                                CQt_all = 3
                            ElseIf gCurrentQuarter = 4 Then
                                cmbqtr = "1,2,3"
                                CQt4 = 1
                                CQtr = "in(10,11,12)"
                                CQt_all = 4
                            End If
                            Dim Sect16 As String = String.Empty
                            Sect16 = objsection.getFormCodeFromvalue(cmbsection.Text)

                            ' Unlike in Email_PrintReport, the quarter total here also receives
                            ' SectionSelectedONForm16A.
                            paidamt = rp16.totalPaid2010(er, CStr(giv_FinYear), cmbsection.Text, cmbqtr, My.Settings.gCurrentOrgID, CQtr, SectionSelectedONForm16A)
                            y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")

                            ' From 2013 the temp row stores the quarter number and the selected
                            ' section list with its quotes removed. Before 2013 it stores the
                            ' quarter's first month number and the single section's form code.
                            If gCurrentFinyear >= 2013 Then
                                rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(CQt_all), cmbsection.Text, SectionSelectedONForm16A.Trim().Replace("'", "").Trim(), GetTooltipSectionHeading(objsection.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                            Else
                                rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(CQt4), cmbsection.Text, objsection.getFormCodeFromvalue(cmbsection.Text), GetTooltipSectionHeading(objsection.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                            End If

                        Else
                            If cmbmonth.Text = "For all months" Then
                                paidamt = rp16.totalPaid(er, CStr(giv_FinYear), cmbsection.Text)
                                y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                                rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(0), cmbsection.Text, objsection.getFormCodeFromvalue(cmbsection.Text), GetTooltipSectionHeading(objsection.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                            Else
                                paidamt = rp16.totalPaid(er, CStr(giv_FinYear), cmbsection.Text, DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 08")))
                                y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                                rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 08"))), cmbsection.Text, objsection.getFormCodeFromvalue(cmbsection.Text), GetTooltipSectionHeading(objsection.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                            End If
                        End If
                        ' Same report-file choice as in Email_PrintReport, made again for each
                        ' recipient.
                        If frmAuthorisedReportInfo.chkNew16.Checked Then
                            If gCurrentFinyear >= 2013 Then
                                If gCurrentFormCode = "27D" Then
                                    Report_16A = Application.StartupPath & "\Reports\Newfrm27DrptAll2013.rpt"
                                Else
                                    Report_16A = Application.StartupPath & "\Reports\Newfrm16Arpt2013.rpt"
                                End If
                            Else
                                If gCurrentFormCode = "27D" Then
                                    Report_16A = Application.StartupPath & "\Reports\Newfrm27DrptAll.rpt"
                                Else
                                    Report_16A = Application.StartupPath & "\Reports\Newfrm16Arpt.rpt"
                                End If
                            End If
                        Else
                            Report_16A = Application.StartupPath & "\Reports\frm16Arpt.rpt"
                        End If

                        If Not System.IO.File.Exists(Report_16A) Then
                            Throw New Exception("Unable to locate report file:" & vbNewLine & Report_16A)
                        End If

                        rpt.Load(Report_16A)

                        rpt.DataDefinition.FormulaFields.Item("place").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QPlace.Text) & "'"
                        rpt.DataDefinition.FormulaFields.Item("date").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QDate.Text) & "'"
                        rpt.DataDefinition.FormulaFields.Item("name").Text = "'" & QReplace(frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(1).Value.ToString) & "'"
                        rpt.DataDefinition.FormulaFields.Item("designation").Text = "'" & QReplace(frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(3).Value.ToString) & "'"
                        ' The recipient's name and PAN are looked up and added to EMPList as
                        ' name_PAN. The exported file name below follows the same pattern but also
                        ' passes the name through RemoveSpecialCharactersFile.
                        empName = GetDGEmployeeName(er.ToString)
                        empPan = GetDGEmployeePan(er, sBranchidWorksheet)
                        EMPList.Add(String.Format("{0}", empName & "" & "_" & "" & empPan))

                        If gCurrentFinyear > 2009 Then
                            rpt.Subreports.Item("Summary_of_Tds_in_respect_of_deductee").DataDefinition.FormulaFields.Item("CurrentQuarter").Text = CStr(gCurrentQuarter)
                            Dim objReport As New DataAccessLayer.clsReport()
                            Dim acknow As String = ""
                            Dim dr69 As OleDb.OleDbDataReader
                            Dim SectList As String = Replace(SectionSelectedONForm16A, "'", "")
                            dr69 = objReport.getAcknowledgmentNumber(D_OrgCode, SectList, gCurrentFinyear)

                            If dr69.HasRows Then
                                dr69.Read()
                                If gCurrentQuarter = 1 Then
                                    acknow = dr69.Item("Acknowledgement1").ToString
                                End If
                                If gCurrentQuarter = 2 Then
                                    acknow = dr69.Item("Acknowledgement2").ToString
                                End If
                                If gCurrentQuarter = 3 Then
                                    acknow = dr69.Item("Acknowledgement3").ToString
                                End If
                                If gCurrentQuarter = 4 Then
                                    acknow = dr69.Item("Acknowledgement4").ToString
                                End If
                            Else
                                acknow = ""
                            End If
                            dr69.Close()
                            rpt.Subreports.Item("Summary_of_Tds_in_respect_of_deductee").DataDefinition.FormulaFields.Item("acknowlege").Text = "'" & QReplace(acknow) & "'"


                            Dim strQrtr19A As String = ""
                            bSkipMonthReload = True
                            If gCurrentQuarter = 1 Then
                                cmbmonth.Text = "April"
                                strQrtr19A = "April"
                            ElseIf gCurrentQuarter = 2 Then
                                cmbmonth.Text = "July"
                                strQrtr19A = "July"
                            ElseIf gCurrentQuarter = 3 Then
                                cmbmonth.Text = "October"
                                strQrtr19A = "October"
                            ElseIf gCurrentQuarter = 4 Then
                                cmbmonth.Text = "January"
                                strQrtr19A = "January"
                            End If
                            bSkipMonthReload = False
                            rpt.DataDefinition.FormulaFields.Item("Month").Text = "'" & Trim(strQrtr19A) & "'"
                        Else
                            rpt.DataDefinition.FormulaFields.Item("Month").Text = "'" & Trim(cmbmonth.Text) & "'"
                        End If

                        ' After connecting, the record selection keeps only rows whose
                        ' temp_16A.DeducteeId equals this recipient's id. Each PDF therefore shows
                        ' one recipient, even though the temp table holds every recipient written
                        ' so far.
                        rpt = setReportConnection(rpt)
                        rpt.RecordSelectionFormula = "{temp_16A.DeducteeId}='" & er & "'"
                        rpt.Refresh()
                        Try
                            Me.Cursor = Cursors.WaitCursor
                            Dim strAppPath As String

                            Dim diskopts As New CrystalDecisions.Shared.DiskFileDestinationOptions
                            Dim fmtopts As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                            ' The file goes into DgSign1, named with the recipient's name after
                            ' special characters are removed, an underscore and the PAN. An
                            ' earlier file with the same name is deleted first, so the export
                            ' writes a fresh one.
                            strAppPath = Application.StartupPath & "\DgSign1\" & RemoveSpecialCharactersFile(GetDGEmployeeName(er.ToString)) & "_" & GetDGEmployeePan(er, sBranchidWorksheet) & ".pdf"

                            If System.IO.File.Exists(strAppPath) Then
                                System.IO.File.Delete(strAppPath)
                            End If

                            diskopts.DiskFileName = strAppPath

                            ' Exports straight to a PDF on disk with default PDF options; the
                            ' document is disposed afterwards, which is why a new one is created
                            ' on each pass.
                            With rpt.ExportOptions
                                .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                                .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                                .DestinationOptions = diskopts
                                .FormatOptions = fmtopts
                            End With
                            rpt.Export()
                            conn.Close()
                            Me.Cursor = Cursors.Default
                            rpt.Dispose()

                        Catch es As Exception
                            ' An export failure resets the cursor, shows the error and leaves
                            ' PrintReport entirely. Later recipients and the signing dialog are
                            ' skipped, and the form stays open.
                            Me.Cursor = Cursors.Default
                            getErrorMsg()
                            Exit Sub
                        End Try

                    End If
                Next


                ' The signing form gets a title string that depends on the form code; after it
                ' closes, sDGCancel decides whether frmPrimtAllDG is opened as well.
                Dim frmdg As New frmDigitalSignature
                If gCurrentFormCode = "27D" Then
                    frmdg.sDG12BA_16 = "Report 27D"

                Else
                    frmdg.sDG12BA_16 = "Report 16A"
                End If

                frmdg.BringToFront()
                frmdg.ShowDialog(Me)
                frmdg = Nothing

                If sDGCancel = True Then
                    ' SSelectAll is set before frmPrimtAllDG opens, and that form's title and
                    ' report name follow the form code.
                    SSelectAll = "For All Employees"
                    Dim frm As New frmPrimtAllDG
                    If gCurrentFormCode = "27D" Then
                        frm.Text = "Report 27D"
                        frm.sReport12BA_16 = "Report 27D"
                    Else
                        frm.Text = "Report 16A"
                        frm.sReport12BA_16 = "Report 16A"
                    End If


                    frm.BringToFront()
                    frm.ShowDialog()
                    frm = Nothing

                End If

                Me.Close()
            Else
                ' Second question, asked only when signing is declined. Yes exports one PDF per
                ' recipient through export16ARpttoPDF and opens the output folder; No builds the
                ' combined on-screen report.
                If ShowMessage("Do you want to export the pdf", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None) = System.Windows.Forms.DialogResult.Yes Then
                    Dim bol16A As Boolean = export16ARpttoPDF(D_OrgCode, giv_FinYear, objsection)
                    If bol16A = True Then
                        ' Process.Start on a folder path opens it in the shell. A failure to open
                        ' it is ignored, and the form closes either way.
                        If System.IO.Directory.Exists(Application.StartupPath & "\tmp" & IIf(gCurrentFormCode = "27D", "27D", "16A") & "Pdf") Then
                            Try
                                System.Diagnostics.Process.Start(Application.StartupPath & "\tmp" & IIf(gCurrentFormCode = "27D", "27D", "16A") & "Pdf")

                            Catch ex As Exception
                            End Try

                        End If
                    End If
                    Me.Close()
                    Exit Sub
                Else

                    ' Fills the temp table for every ticked row, all into the one table created at
                    ' the start, before the single report below is loaded.
                    Dim seriesIndex As Integer = 0
                    For i = 0 To RecpLV.RowCount - 1
                        If RecpLV.Rows(i).Cells(0).Value = True Then
                            If cmbseries.Text <> "None" Then
                                rp16.UpdateSeries16A(CInt(txtSeries.Text) + seriesIndex, D_OrgCode, cmbseries.Text)
                                serial = cmbseries.Text & " 000" & CStr(CInt(txtSeries.Text) + seriesIndex)
                                seriesIndex = 1 + seriesIndex
                            End If
                            er = RecpLV.Rows(i).Cells(3).Value.ToString
                            rp16.UpdateStatus(D_OrgCode, er, cmbsection.Text, CStr(giv_FinYear))
                            y = ""
                            If gCurrentFinyear > 2009 Then
                                Dim cmbqtr As String = ""
                                Dim CQtr As String = ""
                                Dim CQt4 As Integer
                                Dim CQt_all As Integer
                                If gCurrentQuarter = 1 Then
                                    cmbqtr = "4,5,6"
                                    CQt4 = 4
                                    CQtr = " in(1,2,3)"
                                    CQt_all = 1
                                ElseIf gCurrentQuarter = 2 Then
                                    cmbqtr = "7,8,9"
                                    CQt4 = 7
                                    CQtr = " in(4,5,6)"
                                    CQt_all = 2
                                ElseIf gCurrentQuarter = 3 Then
                                    cmbqtr = "10,11,12"
                                    CQt4 = 10
                                    CQtr = " in(7,8,9)"
                                    CQt_all = 3
                                ElseIf gCurrentQuarter = 4 Then
                                    cmbqtr = "1,2,3"
                                    CQt4 = 1
                                    CQtr = "in(10,11,12)"
                                    CQt_all = 4
                                End If

                                Dim Sect16 As String = String.Empty
                                Sect16 = objsection.getFormCodeFromvalue(cmbsection.Text)
                                paidamt = rp16.totalPaid2010(er, CStr(giv_FinYear), cmbsection.Text, cmbqtr, My.Settings.gCurrentOrgID, CQtr, SectionSelectedONForm16A)
                                y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                                Dim sAsd As String = ""

                                Dim strTooltip As String
                                Dim sssss As String
                                ' Reads cell 5 of the same row index in frmAnnualQuarterReturns'
                                ' grid, so the value belongs to this recipient only when both
                                ' grids list rows in the same order. Any error leaves sAsd empty.
                                Try
                                    sAsd = frmAnnualQuarterReturns.dgGridViewOrgEmp.MasterView.Rows(i).Cells(5).Value.ToString()
                                Catch ex As Exception

                                End Try
                                strTooltip = ""

                                ' From 2026 the section heading comes from
                                ' GetTooltipSectionHeading with its second argument True. Before
                                ' 2026 it is the text form code of frmAnnualQuarterReturns'
                                ' other-section combo.
                                If gCurrentFinyear >= 2026 Then
                                    strTooltip = GetTooltipSectionHeading(objsection.getTextFormValue(cmbsection.Text), True)
                                Else
                                    sssss = frmAnnualQuarterReturns.tlscmbAnnualOtherSection.Text
                                    strTooltip = objsection.getTextFormCode(sssss)
                                End If
                                Dim varSection As String = cmbsection.Text

                                ' Sections 94J and 94I get a sub-code from sAsd. For 94J, sAsd 3
                                ' or 4 rewrites 194J in the heading to 4JA or 4JB; for 94I, sAsd 6
                                ' or 7 rewrites 194I to 4IA or 4IB. So section 94J with sAsd 4
                                ' turns a heading containing 194J into one with 4JB. Other
                                ' combinations leave the heading unchanged.
                                If varSection = "94J" And sAsd = "3" Then
                                    strTooltip = strTooltip.Replace("194J", "4JA")
                                ElseIf varSection = "94J" And sAsd = "4" Then
                                    strTooltip = strTooltip.Replace("194J", "4JB")
                                End If

                                If varSection = "94I" And sAsd = "6" Then
                                    strTooltip = strTooltip.Replace("194I", "4IA")
                                ElseIf varSection = "94I" And sAsd = "7" Then
                                    strTooltip = strTooltip.Replace("194I", "4IB")
                                End If
                                ' From 2013 sAsd is also stored as the last argument; earlier
                                ' years pass an empty string.
                                If gCurrentFinyear >= 2013 Then
                                    rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(CQt_all), cmbsection.Text, SectionSelectedONForm16A.Trim().Replace("'", "").Trim(), strTooltip, paidamt, serial, y, sAsd)
                                Else
                                    rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(CQt4), cmbsection.Text, objsection.getFormCodeFromvalue(cmbsection.Text), strTooltip, paidamt, serial, y, "")
                                End If
                            Else
                                If cmbmonth.Text = "For all months" Then
                                    paidamt = rp16.totalPaid(er, CStr(giv_FinYear), cmbsection.Text)
                                    y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                                    rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(0), cmbsection.Text, objsection.getFormCodeFromvalue(cmbsection.Text), GetTooltipSectionHeading(objsection.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                                Else
                                    paidamt = rp16.totalPaid(er, CStr(giv_FinYear), cmbsection.Text, DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 08")))
                                    y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                                    rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, giv_FinYear, CStr(DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 08"))), cmbsection.Text, objsection.getFormCodeFromvalue(cmbsection.Text), GetTooltipSectionHeading(objsection.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                                End If
                            End If
                        End If

                    Next
                End If

                ' From here a single report is built for all ticked recipients and shown modally.
                ' Unlike the per-recipient exports, no record selection formula is set.
                Dim report_form As New frmrptorganisation
                If frmAuthorisedReportInfo.chkNew16.Checked Then
                    If gCurrentFinyear >= 2013 Then
                        If gCurrentFormCode = "27D" Then
                            Report_16A = Application.StartupPath & "\Reports\Newfrm27DrptAll2013.rpt"
                        Else
                            Report_16A = Application.StartupPath & "\Reports\Newfrm16Arpt2013.rpt"
                        End If
                    Else
                        If gCurrentFormCode = "27D" Then
                            Report_16A = Application.StartupPath & "\Reports\Newfrm27DrptAll.rpt"
                        Else
                            Report_16A = Application.StartupPath & "\Reports\Newfrm16Arpt.rpt"
                        End If
                    End If
                Else
                    Report_16A = Application.StartupPath & "\Reports\frm16Arpt.rpt"
                End If

                If Not System.IO.File.Exists(Report_16A) Then
                    Throw New Exception("Unable to locate report file:" & vbNewLine & Report_16A)
                End If

                ' rpt is still the document created at the top of PrintReport, because the per-row
                ' documents are made only in the signing branch.
                rpt.Load(Report_16A)

                rpt.DataDefinition.FormulaFields.Item("place").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QPlace.Text) & "'"
                rpt.DataDefinition.FormulaFields.Item("date").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QDate.Text) & "'"
                rpt.DataDefinition.FormulaFields.Item("name").Text = "'" & QReplace(frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(1).Value.ToString) & "'"
                rpt.DataDefinition.FormulaFields.Item("designation").Text = "'" & QReplace(frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(3).Value.ToString) & "'"
                If gCurrentFinyear > 2009 Then
                    rpt.Subreports.Item("Summary_of_Tds_in_respect_of_deductee").DataDefinition.FormulaFields.Item("CurrentQuarter").Text = CStr(gCurrentQuarter)
                    Dim objReport As New DataAccessLayer.clsReport()
                    Dim acknow As String = ""
                    Dim dr69 As OleDb.OleDbDataReader
                    Dim SectList As String = Replace(SectionSelectedONForm16A, "'", "")
                    dr69 = objReport.getAcknowledgmentNumber(D_OrgCode, SectList, gCurrentFinyear)

                    If dr69.HasRows Then
                        dr69.Read()
                        If gCurrentQuarter = 1 Then
                            acknow = dr69.Item("Acknowledgement1").ToString
                        End If
                        If gCurrentQuarter = 2 Then
                            acknow = dr69.Item("Acknowledgement2").ToString
                        End If
                        If gCurrentQuarter = 3 Then
                            acknow = dr69.Item("Acknowledgement3").ToString
                        End If
                        If gCurrentQuarter = 4 Then
                            acknow = dr69.Item("Acknowledgement4").ToString
                        End If
                    Else
                        acknow = ""
                    End If
                    dr69.Close()
                    rpt.Subreports.Item("Summary_of_Tds_in_respect_of_deductee").DataDefinition.FormulaFields.Item("acknowlege").Text = "'" & QReplace(acknow) & "'"


                    ' The month combo is set to the quarter's first month here too. This happens
                    ' after the fill loop, so the grid is no longer being read.
                    Dim strQrtr19A As String = ""
                    If gCurrentQuarter = 1 Then
                        cmbmonth.Text = "April"
                        strQrtr19A = "April"
                    ElseIf gCurrentQuarter = 2 Then
                        cmbmonth.Text = "July"
                        strQrtr19A = "July"
                    ElseIf gCurrentQuarter = 3 Then
                        cmbmonth.Text = "October"
                        strQrtr19A = "October"
                    ElseIf gCurrentQuarter = 4 Then
                        cmbmonth.Text = "January"
                        strQrtr19A = "January"
                    End If
                    rpt.DataDefinition.FormulaFields.Item("Month").Text = "'" & Trim(strQrtr19A) & "'"
                Else
                    rpt.DataDefinition.FormulaFields.Item("Month").Text = "'" & Trim(cmbmonth.Text) & "'"
                End If
                ' The report is refreshed and then connected before being given to the viewer.
                rpt.Refresh()
                rpt = setReportConnection(rpt)
                report_form.crv1.Refresh()
                report_form.crv1.ReportSource = rpt
                report_form.WindowState = FormWindowState.Maximized
                report_form.BringToFront()
                ' After the viewer closes, the temp table is left in place and the form stays
                ' open.
                report_form.ShowDialog(Me)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Lists the section codes available to this organisation and year, limited to the sections in
    ''' SectionSelectedONForm16A with their quotes removed. It then selects the first code when none
    ''' is selected. That selection normally raises cmbsection_SelectedIndexChanged, which loads the
    ''' months and recipients.
    ''' </summary>
    Private Sub FillSection()
        Try
            Dim sectionvalue As String = Replace(SectionSelectedONForm16A, "'", "")
            Dim dr As OleDb.OleDbDataReader
            dr = rp16.getSections(D_OrgCode, Strings.Left(gCurrentFinyear, 4), sectionvalue)
            cmbsection.Items.Clear()
            While dr.Read
                cmbsection.Items.Add(dr("sectioncode"))
            End While
            Dim obj As New Section
            dr.Close()
            If cmbsection.Items.Count > 0 Then
                Dim sectionname As String = obj.getValueFormCode(frmAnnualQuarterReturns.ReportsectionCode)
            End If
            If cmbsection.SelectedIndex = -1 Then
                cmbsection.SelectedIndex = 0
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the month combo with "For all months" first, then one entry per row of
    ''' getMonthDetail for the organisation, year and form code. MonthName turns each returned
    ''' number into its full name, so 4 becomes April; the query's DateAmountPaid column must
    ''' therefore hold month numbers.
    ''' </summary>
    Private Sub FillMonth()
        Try
            dr = rp16.getMonthDetail(D_OrgCode, Strings.Left(gCurrentFinyear, 4), gCurrentFormCode)
            cmbmonth.Items.Clear()
            cmbmonth.Items.Add("For all months")
            While dr.Read
                cmbmonth.Items.Add(MonthName(dr("DateAmountPaid"), False))
            End While
            dr.Close()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the series combo with "None" first, then each non-blank Series16A value for the
    ''' organisation. A read error is logged and the reader is closed, and the combo keeps whatever
    ''' was added before the error.
    ''' </summary>
    Private Sub FillSeries()
        Try
            dr = rp.getSeriesDetail(D_OrgCode, "16A")
            cmbseries.Items.Clear()
            cmbseries.Items.Add("None")
            Try
                While dr.Read
                    If Trim(dr("Series16A").ToString) <> "" Then
                        cmbseries.Items.Add(CStr(dr("Series16A")))
                    End If
                End While
                dr.Close()
            Catch ex As Exception
                If Not dr.IsClosed Then dr.Close()
                Clslogger.LogInfo(ex)
            End Try

            ' "None" is set first as the fallback. The count check always passes because "None"
            ' was just added, so the series name and starting number chosen on
            ' frmAuthorisedReportInfo then replace it.
            cmbseries.Text = "None"
            If cmbseries.Items.Count > 0 Then
                cmbseries.Text = frmAuthorisedReportInfo.cmbSeries.Text
                ' txtSeries is set after cmbseries.Text. If that assignment raises
                ' cmbseries_SelectedIndexChanged, the number copied from frmAuthorisedReportInfo
                ' replaces the one that handler computed.
                txtSeries.Text = frmAuthorisedReportInfo.txtSeriesNo.Text
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Sub

    ''' <summary>
    ''' "None" hides and empties the number box. A named series looks up its stored record and, when
    ''' one exists, proposes the next number; otherwise the box is hidden.
    ''' </summary>
    Private Sub cmbseries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbseries.SelectedIndexChanged
        Try
            D_OrgCode = My.Settings.gCurrentOrgID
            If cmbseries.Text = "None" Then
                txtSeries.Visible = False
                txtSeries.Text = ""
            Else
                Dim dt As New DataTable
                dt = rp16.getSeries16A(D_OrgCode, cmbseries.Text)
                If dt.Rows.Count > 0 Then
                    txtSeries.Visible = True
                    ' Column 2 of the first row is the last used number, and one is added to it,
                    ' so 41 gives 42. Text that Integer.Parse cannot read throws, and the Catch
                    ' reports it.
                    txtSeries.Text = CStr(Integer.Parse(dt.Rows(0).Item(2).ToString) + 1)
                Else
                    txtSeries.Visible = False
                    txtSeries.Text = ""
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Sub

    ''' <summary>
    ''' integeronly decides for each key. When it returns 0 the key is replaced by Chr(0), which the
    ''' text box ignores, so only accepted characters reach the range boxes.
    ''' </summary>
    Private Sub txtrange1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtrange1.KeyPress
        Dim KeyAscii As Integer = integeronly(Asc(e.KeyChar))
        If KeyAscii = 0 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub txtrange2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtrange2.KeyPress
        Dim KeyAscii As Integer = integeronly(Asc(e.KeyChar))
        If KeyAscii = 0 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
    ''' <summary>
    ''' Runs on every change of the typed PAN. It repeats cmbPAN_SelectedIndexChanged's two-stage
    ''' lookup, using the typed text as the PAN value and an empty string in place of findText. Each
    ''' keystroke clears the grid and re-queries, so a partly typed PAN shows whatever rows the PAN
    ''' query returns for that text.
    ''' </summary>
    Private Sub txtPAN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPAN.TextChanged
        Try

            txtrange1.Visible = False
            txtrange2.Visible = False
            Label6.Visible = False
            btnrange.Visible = False
            rbrange.Checked = False
            R1.Checked = False
            R2.Checked = False
            txtrange1.Text = String.Empty
            txtrange2.Text = String.Empty
            Dim dr As OleDb.OleDbDataReader
            Dim i As Integer = 0
            RecpLV.Rows.Clear()
            D_OrgCode = My.Settings.gCurrentOrgID
            dr = rp16.get_Recipent_pan_detail(D_OrgCode, txtPAN.Text, "")
            Dim mypan() As String
            ReDim mypan(0)
            While (dr.Read)
                ReDim Preserve mypan(i + 1)
                mypan(i + 1) = dr(0).ToString
                i = i + 1
            End While
            dr.Close()
            Dim max As Integer = i
            Dim a As Integer
            For a = 1 To max

                If Not dr.IsClosed Then dr.Close()

                If chkPrintCerti.Checked Then
                    If cmbmonth.Text <> "For all months" Then
                        dr = rp16.get_Pan_Recepient(D_OrgCode, mypan(a).ToString, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, True)
                    Else
                        dr = rp16.get_Pan_Recepient(D_OrgCode, mypan(a).ToString, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, True)
                    End If
                Else
                    If cmbmonth.Text <> "For all months" Then
                        dr = rp16.get_Pan_Recepient(D_OrgCode, mypan(a).ToString, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, False)
                    Else
                        dr = rp16.get_Pan_Recepient(D_OrgCode, mypan(a).ToString, Strings.Left(gCurrentFinyear, 4), cmbsection.Text, False)
                    End If
                End If

                If dr.HasRows Then
                    dr.Read()
                    If chkPrintCerti.Checked Then
                        If cmbmonth.Text <> "For all months" Then
                            Call FillListRecp(rp16.getRecipient_deductee(D_OrgCode, dr("DeducteeId"), Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, True))
                        Else
                            Call FillListRecp(rp16.getRecipient_deductee(D_OrgCode, dr("DeducteeId"), Strings.Left(gCurrentFinyear, 4), cmbsection.Text, True))
                        End If

                    Else
                        If cmbmonth.Text <> "For all months" Then
                            Call FillListRecp(rp16.getRecipient_deductee(D_OrgCode, dr("DeducteeId"), Strings.Left(gCurrentFinyear, 4), cmbsection.Text, cmbmonth.Text, False))
                        Else
                            Call FillListRecp(rp16.getRecipient_deductee(D_OrgCode, dr("DeducteeId"), Strings.Left(gCurrentFinyear, 4), cmbsection.Text, False))
                        End If

                    End If
                End If
            Next
            dr.Close()

        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every column except 0, the tick box, is read-only: starting an edit in any other column is
    ''' cancelled.
    ''' </summary>
    Private Sub RecpLV_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles RecpLV.CellBeginEdit
        If e.ColumnIndex > 0 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Suppresses the grid's context menu when it is opened on a row header; other cells still get
    ''' it.
    ''' </summary>
    Private Sub RecpLV_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles RecpLV.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Set by the signing and export loops to the current recipient's name and PAN just before they
    ''' are added to EMPList.
    ''' </summary>
    Public empName As String
    Public empPan As String

    ''' <summary>
    ''' Exports one PDF per ticked recipient into tmp16APdf, or into tmp27DPdf when the form code is
    ''' "27D", and returns True only when the loop finishes. The caller must already have created
    ''' the temp table, because rows are only added here. Each report is narrowed to its recipient
    ''' by the DeducteeId selection. Series numbers, status updates, totals and the report-file
    ''' choice follow the signing branch of PrintReport.
    ''' </summary>
    Private Function export16ARpttoPDF(ByVal D_OrgCode As String, ByVal finyear As Integer, ByRef sec As Section) As Boolean
        ' Starts as False, so an early Exit Function after a failed export returns False.
        export16ARpttoPDF = False

        Try
            ' The output folder is deleted with its contents and recreated, so it holds only this
            ' run's files. A failure here is caught below and returns False.
            If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\tmp" & IIf(gCurrentFormCode = "27D", "27D", "16A") & "Pdf") Then
                System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\tmp" & IIf(gCurrentFormCode = "27D", "27D", "16A") & "Pdf", True)
            End If
            Dim i As Integer
            Dim er As String = ""
            Dim y As String
            Dim paidamt As Double

            Dim serial As String = ""

            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim Report_16A As String = String.Empty

            ' EMPList is restarted so it lists only the recipients exported in this call.
            EMPList = New List(Of String)
            Dim strstartup As String = Application.StartupPath
            CreateDir(strstartup & "\tmp" & IIf(gCurrentFormCode = "27D", "27D", "16A") & "Pdf")
            Dim seriesIndex As Integer = 0
            For i = 0 To RecpLV.RowCount - 1
                rpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Report_16A = String.Empty
                If RecpLV.Rows(i).Cells(0).Value = True Then
                    If cmbseries.Text <> "None" Then
                        rp16.UpdateSeries16A(CInt(txtSeries.Text) + seriesIndex, D_OrgCode, cmbseries.Text)
                        serial = cmbseries.Text & " 000" & CStr(CInt(txtSeries.Text) + seriesIndex)
                        seriesIndex = 1 + seriesIndex
                    End If
                    er = RecpLV.Rows(i).Cells(3).Value.ToString
                    rp16.UpdateStatus(D_OrgCode, er, cmbsection.Text, CStr(finyear))
                    y = ""
                    If gCurrentFinyear > 2009 Then
                        Dim cmbqtr As String = ""
                        Dim CQtr As String = ""
                        Dim CQt4 As Integer
                        Dim CQt_all As Integer
                        If gCurrentQuarter = 1 Then
                            cmbqtr = "4,5,6"
                            CQt4 = 4
                            CQtr = " in(1,2,3)"
                            CQt_all = 1
                        ElseIf gCurrentQuarter = 2 Then
                            cmbqtr = "7,8,9"
                            CQt4 = 7
                            CQtr = " in(4,5,6)"
                            CQt_all = 2
                        ElseIf gCurrentQuarter = 3 Then
                            cmbqtr = "10,11,12"
                            CQt4 = 10
                            CQtr = " in(7,8,9)"
                            CQt_all = 3
                        ElseIf gCurrentQuarter = 4 Then
                            cmbqtr = "1,2,3"
                            CQt4 = 1
                            CQtr = "in(10,11,12)"
                            CQt_all = 4
                        End If
                        Dim Sect16 As String = String.Empty
                        Sect16 = sec.getFormCodeFromvalue(cmbsection.Text)
                        ' Quarter totals receive the selected-sections list, as in PrintReport.
                        paidamt = rp16.totalPaid2010(er, CStr(finyear), cmbsection.Text, cmbqtr, My.Settings.gCurrentOrgID, CQtr, SectionSelectedONForm16A)
                        y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                        ' Same year split as in PrintReport: from 2013 the quarter number and the
                        ' unquoted section list, before that the quarter's first month number and
                        ' the form code.
                        If gCurrentFinyear >= 2013 Then
                            rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, finyear, CStr(CQt_all), cmbsection.Text, SectionSelectedONForm16A.Trim().Replace("'", "").Trim(), GetTooltipSectionHeading(sec.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                        Else
                            rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, finyear, CStr(CQt4), cmbsection.Text, sec.getFormCodeFromvalue(cmbsection.Text), GetTooltipSectionHeading(sec.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                        End If

                    Else
                        If cmbmonth.Text = "For all months" Then
                            paidamt = rp16.totalPaid(er, CStr(finyear), cmbsection.Text)
                            y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                            rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, finyear, CStr(0), cmbsection.Text, sec.getFormCodeFromvalue(cmbsection.Text), GetTooltipSectionHeading(sec.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                        Else
                            paidamt = rp16.totalPaid(er, CStr(finyear), cmbsection.Text, DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 08")))
                            y = Replace(CurrencyToWord(paidamt.ToString()), ";", " ")
                            rp16.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString, er, finyear, CStr(DatePart(DateInterval.Month, CDate("01 " & cmbmonth.Text & " 08"))), cmbsection.Text, sec.getFormCodeFromvalue(cmbsection.Text), GetTooltipSectionHeading(sec.getTextFormValue(cmbsection.Text)), paidamt, serial, y, "")
                        End If
                    End If
                    If frmAuthorisedReportInfo.chkNew16.Checked Then
                        If gCurrentFinyear >= 2013 Then
                            If gCurrentFormCode = "27D" Then
                                Report_16A = Application.StartupPath & "\Reports\Newfrm27DrptAll2013.rpt"
                            Else
                                Report_16A = Application.StartupPath & "\Reports\Newfrm16Arpt2013.rpt"
                            End If
                        Else
                            If gCurrentFormCode = "27D" Then
                                Report_16A = Application.StartupPath & "\Reports\Newfrm27DrptAll.rpt"
                            Else
                                Report_16A = Application.StartupPath & "\Reports\Newfrm16Arpt.rpt"
                            End If
                        End If
                    Else
                        Report_16A = Application.StartupPath & "\Reports\frm16Arpt.rpt"
                    End If

                    If Not System.IO.File.Exists(Report_16A) Then
                        Throw New Exception("Unable to locate report file:" & vbNewLine & Report_16A)
                    End If

                    rpt.Load(Report_16A)

                    rpt.DataDefinition.FormulaFields.Item("place").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QPlace.Text) & "'"
                    rpt.DataDefinition.FormulaFields.Item("date").Text = "'" & QReplace(frmAuthorisedReportInfo.txt24QDate.Text) & "'"
                    rpt.DataDefinition.FormulaFields.Item("name").Text = "'" & QReplace(frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(1).Value.ToString) & "'"
                    rpt.DataDefinition.FormulaFields.Item("designation").Text = "'" & QReplace(frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(3).Value.ToString) & "'"
                    empName = GetDGEmployeeName(er.ToString)
                    empPan = GetDGEmployeePan(er, sBranchidWorksheet)
                    EMPList.Add(String.Format("{0}", empName & "" & "_" & "" & empPan))

                    If gCurrentFinyear > 2009 Then
                        rpt.Subreports.Item("Summary_of_Tds_in_respect_of_deductee").DataDefinition.FormulaFields.Item("CurrentQuarter").Text = CStr(gCurrentQuarter)
                        Dim objReport As New DataAccessLayer.clsReport()
                        Dim acknow As String = ""
                        Dim dr69 As OleDb.OleDbDataReader
                        Dim SectList As String = Replace(SectionSelectedONForm16A, "'", "")
                        dr69 = objReport.getAcknowledgmentNumber(D_OrgCode, SectList, gCurrentFinyear)

                        If dr69.HasRows Then
                            dr69.Read()
                            If gCurrentQuarter = 1 Then
                                acknow = dr69.Item("Acknowledgement1").ToString
                            End If
                            If gCurrentQuarter = 2 Then
                                acknow = dr69.Item("Acknowledgement2").ToString
                            End If
                            If gCurrentQuarter = 3 Then
                                acknow = dr69.Item("Acknowledgement3").ToString
                            End If
                            If gCurrentQuarter = 4 Then
                                acknow = dr69.Item("Acknowledgement4").ToString
                            End If
                        Else
                            acknow = ""
                        End If
                        dr69.Close()
                        rpt.Subreports.Item("Summary_of_Tds_in_respect_of_deductee").DataDefinition.FormulaFields.Item("acknowlege").Text = "'" & QReplace(acknow) & "'"


                        Dim strQrtr19A As String = ""
                        ' The month handler is held off while cmbmonth.Text changes, so RecpLV
                        ' keeps the rows this loop is walking.
                        bSkipMonthReload = True
                        If gCurrentQuarter = 1 Then
                            cmbmonth.Text = "April"
                            strQrtr19A = "April"
                        ElseIf gCurrentQuarter = 2 Then
                            cmbmonth.Text = "July"
                            strQrtr19A = "July"
                        ElseIf gCurrentQuarter = 3 Then
                            cmbmonth.Text = "October"
                            strQrtr19A = "October"
                        ElseIf gCurrentQuarter = 4 Then
                            cmbmonth.Text = "January"
                            strQrtr19A = "January"
                        End If
                        bSkipMonthReload = False
                        rpt.DataDefinition.FormulaFields.Item("Month").Text = "'" & Trim(strQrtr19A) & "'"
                    Else
                        rpt.DataDefinition.FormulaFields.Item("Month").Text = "'" & Trim(cmbmonth.Text) & "'"
                    End If

                    ' Each report keeps only the temp_16A rows of this recipient, so one PDF per
                    ' recipient comes out even though the table accumulates them all.
                    rpt = setReportConnection(rpt)
                    rpt.RecordSelectionFormula = "{temp_16A.DeducteeId}='" & er & "'"
                    rpt.Refresh()
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        Dim strAppPath As String

                        Dim diskopts As New CrystalDecisions.Shared.DiskFileDestinationOptions
                        Dim fmtopts As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                        ' The file goes into the output folder, named after the recipient's
                        ' cleaned name and PAN; an existing file of that name is deleted first.
                        strAppPath = Application.StartupPath & "\tmp" & IIf(gCurrentFormCode = "27D", "27D", "16A") & "Pdf\" & RemoveSpecialCharactersFile(GetDGEmployeeName(er.ToString)) & "_" & GetDGEmployeePan(er, sBranchidWorksheet) & ".pdf"

                        If System.IO.File.Exists(strAppPath) Then
                            System.IO.File.Delete(strAppPath)
                        End If

                        diskopts.DiskFileName = strAppPath

                        With rpt.ExportOptions
                            .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                            .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                            .DestinationOptions = diskopts
                            .FormatOptions = fmtopts
                        End With
                        rpt.Export()
                        conn.Close()
                        Me.Cursor = Cursors.Default
                        rpt.Dispose()

                    Catch es As Exception
                        Me.Cursor = Cursors.Default
                        getErrorMsg()
                        Exit Function
                    End Try

                End If
            Next

            export16ARpttoPDF = True
        Catch ex As Exception
            export16ARpttoPDF = False
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        ' Returns the function variable: True after a full loop, False after either failure path.
        Return export16ARpttoPDF
    End Function
End Class
