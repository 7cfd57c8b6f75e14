' A dialog for choosing an organisation, a form code (24Q, 26Q, 27Q or 27EQ), a quarter and a set
' of options. On confirm, the choices are published through saved settings and shared globals, and
' then frmRevisedMaster is opened inside FrmTabMaster. Deductor, Challan and Deductee can be
' combined with each other. Salary, PAN, AddChallan and Cancel each clear every other checkbox in
' PanelOption, and Salary is only available for 24Q. Changing the quarter updates gCurrentQuarter
' and reruns LoadDetail, which also rewrites the saved organisation setting.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls.UI

Public Class frmFillingOption
    ''' <summary>
    ''' The salary option only applies to 24Q. When another form is chosen it is unchecked before
    ''' being disabled, so a stale checked state cannot reach setFalgValue.
    ''' </summary>
    Private Sub RadioButtonForm24Q_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonForm24Q.CheckedChanged
        If RadioButtonForm24Q.Checked Then
            CheckBoxOptionSalary.Enabled = True
        Else
            CheckBoxOptionSalary.Checked = False
            CheckBoxOptionSalary.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clearing the other boxes raises this handler again for each of them, but with Checked false
    ''' it does nothing, so the loop cannot recurse.
    ''' </summary>
    Private Sub CheckBoxOptionPAN_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOptionSalary.ToggleStateChanged, CheckBoxOptionPAN.ToggleStateChanged, CheckBoxOptionAddChallan.ToggleStateChanged, CheckBoxOptionCancel.ToggleStateChanged
        Dim myCheckBox As RadCheckBox = CType(sender, RadCheckBox)
        If myCheckBox.Checked Then
            For Each c As Control In PanelOption.Controls
                If TypeOf c Is RadCheckBox AndAlso Not c.Equals(myCheckBox) Then
                    CType(c, RadCheckBox).Checked = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' These three options may be combined with each other, but checking any of them clears the
    ''' four options handled above.
    ''' </summary>
    Private Sub CheckBoxOptionDeductor_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOptionDeductor.ToggleStateChanged, CheckBoxOptionChallan.ToggleStateChanged, CheckBoxOptionDedutee.ToggleStateChanged
        Dim myCheckBox As RadCheckBox = CType(sender, RadCheckBox)
        If myCheckBox.Checked Then
            CheckBoxOptionPAN.Checked = False
            CheckBoxOptionAddChallan.Checked = False
            CheckBoxOptionCancel.Checked = False
            CheckBoxOptionSalary.Checked = False
        End If
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The organisation is saved before the empty check, so an empty ID is persisted too. The flags
    ''' must be set before frmRevisedMaster is shown so that it opens with the current choices.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            My.Settings.gCurrentOrgID = TstrCmbOrgName.SelectedValue
            My.Settings.Save()
            If RadioButtonForm24Q.Checked Then
                gCurrentFormCode = "24Q"
            ElseIf RadioButtonForm26Q.Checked Then
                gCurrentFormCode = "26Q"
            ElseIf RadioButtonForm27Q.Checked Then
                gCurrentFormCode = "27Q"
            ElseIf RadioButtonForm27EQ.Checked Then
                gCurrentFormCode = "27EQ"
            End If
            If My.Settings.gCurrentOrgID = "" Then
                ShowMessage("Please create an Organization", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            setFalgValue()
            frmRevisedMaster.MdiParent = FrmTabMaster
            frmRevisedMaster.Show()
            Me.Close()
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    Private Sub RadioButtonFileRegular_CheckedChanged(sender As Object, e As EventArgs)
        PanelForm.Enabled = True
        PanelOption.Enabled = True
    End Sub
    ''' <summary>
    ''' loadorg must run before SelectedValue is assigned, because the value can only match once the
    ''' combo is bound. Setting the quarter index raises CmbQuarter_SelectedIndexChanged when the
    ''' index actually changes.
    ''' </summary>
    Private Sub frmFillingOption_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.MdiParent = FrmTabMaster
        Me.StartPosition = FormStartPosition.CenterScreen
        loadorg()
        TstrCmbOrgName.SelectedValue = My.Settings.gCurrentOrgID
        CmbQuarter.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Only rows with archiveorg=0 are listed. With no rows the combo is left unbound.
    ''' </summary>
    Private Sub loadorg()
        Dim dt As New DataTable
        Dim sSQl As String = "select Orgid,Orgname from Organizationmaster where archiveorg=0"
        dt = ClsDLDataManager.getTable(sSQl, True, False)
        Try
            If Not IsNothing(dt) Then
                If dt.Rows.Count > 0 Then
                    TstrCmbOrgName.DataSource = dt
                    TstrCmbOrgName.DisplayMember = "Orgname"
                    TstrCmbOrgName.ValueMember = "Orgid"
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub cmbFinancialYear_SelectedIndexChanged(sender As Object, e As EventArgs)
        LoadDetail()
    End Sub

    Private Sub CmbQuarter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbQuarter.SelectedIndexChanged
        ' The combo index is zero-based and the quarter is one-based, so index 0 gives quarter 1.
        gCurrentQuarter = CmbQuarter.SelectedIndex + 1
        LoadDetail()
    End Sub

    Private Sub LoadDetail()
        ' Quarters outside 1 to 4 would leave the month filter empty, so they stop here.
        If gCurrentQuarter < 1 Or gCurrentQuarter > 4 Then Exit Sub
        If RadioButtonForm24Q.Checked Then
            gCurrentFormCode = "24Q"
        ElseIf RadioButtonForm26Q.Checked Then
            gCurrentFormCode = "26Q"
        ElseIf RadioButtonForm27Q.Checked Then
            gCurrentFormCode = "27Q"
        ElseIf RadioButtonForm27EQ.Checked Then
            gCurrentFormCode = "27EQ"
        End If
        My.Settings.gCurrentOrgID = TstrCmbOrgID.Text

        My.Settings.Save()

        Dim sChallanMonthStr As String = ""

        ' Quarters start in April: quarter 1 covers months 4 to 6 and quarter 4 covers months 1 to
        ' 3 of the calendar year.
        Select Case gCurrentQuarter
            Case 1
                sChallanMonthStr = " month (DateamountPaid) in (4,5,6)"
            Case 2
                sChallanMonthStr = " month (DateamountPaid) in (7,8,9)"
            Case 3
                sChallanMonthStr = " month (DateamountPaid) in (10,11,12)"
            Case 4
                sChallanMonthStr = " month (DateamountPaid) in (1,2,3)"
        End Select

        ' The Challanmonth list is q*3, q*3-1 and q*3-2, so quarter 2 gives 6, 5 and 4. Single
        ' quotes in the organisation ID are doubled so they stay inside the SQL string literal.
        Dim sChallan As String = ClsDLDataManager.GetScalarValue("select count(*) from Headentrytaxdeposit where finyear= " & gCurrentFinyear & " and Challanmonth in (" & gCurrentQuarter * 3 & "," & gCurrentQuarter * 3 - 1 & "," & gCurrentQuarter * 3 - 2 & ") and Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")
        Dim sDeductTxns As String = ClsDLDataManager.GetScalarValue("select count(*) from DeducteeTransactions where finyear= " & gCurrentFinyear & " and " & sChallanMonthStr & " and Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")

    End Sub

    ''' <summary>
    ''' The block order matters. A checked Deductee forces Challanflag and Orgflag to "U", and a
    ''' checked Challan forces Orgflag to "U", after the earlier blocks may have set them to "Z".
    ''' AddChallan runs later still and overrides Challanflag with "A". For example, Deductee alone
    ''' gives "U" for Orgflag, Challanflag and Deducteeflag.
    ''' </summary>
    Private Sub setFalgValue()
        If CheckBoxOptionDeductor.Checked = True Then
            Orgflag = "U"
        Else
            Orgflag = "Z"
        End If

        If CheckBoxOptionChallan.Checked = True Then
            Challanflag = "U"
            Orgflag = "U"
        Else
            Challanflag = "Z"
        End If

        If CheckBoxOptionDedutee.Checked = True Then
            Deducteeflag = "U"
            Challanflag = "U"
            Orgflag = "U"
        Else
            Deducteeflag = "Z"
        End If

        If CheckBoxOptionAddChallan.Checked = True Then
            Challanflag = "A"
            AdditionOfChallan = "A"
        Else
            AdditionOfChallan = "Z"
        End If

        If CheckBoxOptionPAN.Checked = True Then
            PANflag = "U"
        Else
            PANflag = "Z"
        End If

        If CheckBoxOptionSalary.Checked = True Then
            SalaryFlag = "U"
        Else
            SalaryFlag = "Z"
        End If

        If CheckBoxOptionCancel.Checked = True Then
            CancelFlag = "Y"
        Else
            CancelFlag = "Z"
        End If


    End Sub

    ''' <summary>
    ''' The setting is saved as soon as the selection changes, but only while TstrCmbOrgID holds
    ''' items.
    ''' </summary>
    Private Sub TstrCmbOrgName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TstrCmbOrgName.SelectedIndexChanged
        If TstrCmbOrgID.Items.Count > 0 Then
            My.Settings.gCurrentOrgID = TstrCmbOrgName.SelectedValue
            My.Settings.Save()
        End If
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' OR-ing WS_EX_COMPOSITED into the existing extended style keeps the other bits. It turns
        ' on double-buffered painting for the window and its children, which reduces flicker.
        Dim LExStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        LExStyle = LExStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, LExStyle)
        ' Add any initialization after the InitializeComponent() call.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening

    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Cancelling the event stops the command bar's customise menu from ever opening.
        e.Cancel = True
    End Sub
End Class
