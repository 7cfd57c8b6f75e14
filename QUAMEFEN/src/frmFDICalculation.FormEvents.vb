' Option Compare Text makes every string comparison in this file case-insensitive, including the
' form-code tests and the "System.Data.DataRowView" checks. These are the event handlers of a
' Telerik form that records one deposit-interest transaction per deductee, with form-level state
' held in fields that this partial class shares with the rest of the form. Save-and-new validates
' the entry, saves it, moves the FrmFDIGrid cursor forward and resets the form for the next entry.
' The deductee combo handlers read the deductee from dttempDed, label it as company or
' non-company, and from 2017 on switch gCurrentFormCode between 26Q and 27Q, which CheckBox1 and
' cmbFormCode mirror. Input edits rerun FDCalculation, and the Shown handler sizes the controls
' before setting IsFormShown.
Option Compare Text
Imports GenricClass
Imports Telerik.WinControls.UI.Data
Partial Public Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm


#Region "User Defined Variables"
    ''' <summary>
    ''' Both year fields take gCurrentFinyear when the form is built. CurrentFinyear gates the 2017
    ''' resident check, picks the 2018 or 2013 salary dialog, and feeds GetEmpCategory.
    ''' </summary>
    Public FinY As Integer = gCurrentFinyear
    Public CurrentFinyear As Integer = gCurrentFinyear
    ''' <summary>
    ''' Snapshot of the global form code. The selection handler compares it with gCurrentFormCode to
    ''' detect a 26Q/27Q switch and then brings it up to date.
    ''' </summary>
    Public formcode As String = gCurrentFormCode
    Dim ConMenu As New ContextMenu
    Public SEC As New Section
    Public Fatcheditdata As Boolean = False

    Public IsFormShown As Boolean = False
    Public ChallanFormCheck As Boolean = False
#End Region

#Region "Variable Declaration"

    Public RecptType1 As String = ""
    Dim RepientType As New RecipientType


    ''' <summary>
    ''' While True, selection changes raised by cmbChlnSerial return at once, so filling the challan
    ''' list does not trigger deductee processing.
    ''' </summary>
    Dim FirstTimeLoad As Boolean = True
    ''' <summary>
    ''' Set to 2 when a 24Q deductee changes, just before the challan values are reloaded.
    ''' </summary>
    Public NewEditCheck As Integer = 1
    Private SelectOptionFlag As Boolean = False
    Private SHECFlag As Boolean = True
    Private EcessFlag As Boolean = True
    Private CheckSectionLoad As Boolean = False
#End Region


#Region "OtherSC,OtherEC,OtherSHEC"
    Public SelectOption As String = ""
    Public SelectOption1 As String = ""
    Public SelectOption2 As String = ""
    Public SelectOption3 As String = ""
    Public OtherSC As Double = 0
    Public OtherEC As Double = 0
    Public OtherSHEC As Double = 0
#End Region

    Public boolradiocheck As Boolean = False


#Region "194I Var"

    Public I195Var As Integer = 1


    Public EmpDataRefreshFlag As Boolean = True 'this flag is used for employee change refresh data row.
    ''' <summary>
    ''' Cache of deductee rows looked up by DeducteeID. The handlers below read its Pan,
    ''' DateOfBirth, RecState, Gender and IsDeducteeResident columns.
    ''' </summary>
    Public dttempDed As DataTable = New DataTable()
    Public ssqlDed As String = String.Empty


#End Region

#Region "State saving and Undo redo for transation"

    '******State saving for transation*****
    Public SaveandClose As Boolean = False

    Dim FromTransaction As Boolean = False
    Dim Newtransation As Boolean = True
    Dim FromSearchDeductee As Boolean = False
    Public fdFromSearchDeductee As Boolean = False

#End Region


    ''' <summary>
    ''' Defaults to "G" and is replaced by GetEmpCategory when a loaded transaction's deductee is
    ''' found.
    ''' </summary>
    Dim sCatEmp As String = "G"
    ''' <summary>
    ''' Twelve providers (indices 0 to 11). Geterror fills them, and ErrorFlag checks them before a
    ''' save is allowed.
    ''' </summary>
    Dim ErrProv(11) As ErrorProvider
    ''' <summary>
    ''' Its first row's DeducteeID identifies the deductee of a loaded transaction, and the search
    ''' dialog overwrites it.
    ''' </summary>
    Public ObjTransaction As New DataTable

    Public ObjChallanDetail As New DataTable

    Dim RType As New RecipientType()
    Dim TotAmount As Double = 0.0
    Dim ChTDS As Double = 0.0
    Dim ChSurcharge As Double = 0.0
    Dim ChEduCess As Double = 0.0
    Dim ChSHEC As Double = 0.0
    Dim ChInterest As Double = 0.0
    Dim ChOthers As Double = 0
    Dim ChPenalty As Double = 0
    Dim ChBSRCode As String = ""
    Dim ChallanNum As String = ""
    Dim DateDeposit As String = ""
    Dim TranTot As Double = 0.0

    Public AmountChangeFromPayment As Boolean = False
    Private monthcheck As Integer = 0

    ''' <summary>
    ''' Each form instance gets a new GUID string at construction.
    ''' </summary>
    Dim sChallanAttachedID As String = Guid.NewGuid().ToString

    Public IsSeniorCitizen As Integer = 0
    Public SectionCodeApplicable As String = ""
    Public cTransactionID As String = "" 'transactionID
    Public TDSRateOriginal As Double = 0.0
    Public ECRateOriginal As Double = 0.2
    Public SHECRateOriginal As Double = 0.1
    Public SHECRAteUser As Double = 0.0
    Public SHECAmtUser As Double = 0.0

    Public ECAmtUser As Double = 0.0

    Public IsPanNotAvblApplied As Boolean = False

    ''' <summary>
    ''' Reading Me.Handle creates the window handle. WS_EX_COMPOSITED is then ORed into the extended
    ''' style so the form and its children paint double-buffered, which damps flicker while the
    ''' Shown handler moves controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
    End Sub

    Private Sub TlsBtnSaveNew_Click(sender As Object, e As EventArgs) Handles TlsBtnSaveNew.Click

        ' Geterror fills ErrProv first. If any provider holds an error, the handler leaves before
        ' saving and before the command bar is re-enabled.
        Try
            Geterror()
            If ErrorFlag(ErrProv) Then Exit Sub
            Dim mode As Int16 = 0

            ' A save is attempted only while the grid has more rows than the current index.
            If FrmFDIGrid.DgvOrgList.RowCount > FrmFDIGrid.currentTransIndex Then


                If SaveSuccesfully() Then

                    ' The index stays on the last row rather than running past it. For example,
                    ' with 5 rows, index 4 stays at 4, while index 2 becomes 3.
                    If FrmFDIGrid.DgvOrgList.RowCount - 1 = FrmFDIGrid.currentTransIndex Then
                        FrmFDIGrid.currentTransIndex = FrmFDIGrid.DgvOrgList.RowCount - 1
                    Else
                        FrmFDIGrid.currentTransIndex = FrmFDIGrid.currentTransIndex + 1
                    End If


                    ' Both transaction IDs are cleared so that Fillform builds a blank entry
                    ' instead of reloading the one just saved.
                    CurrentTransactionID = ""
                    gCurrentTransaction = ""
                    CurrentTransactionID = ""
                    lblNote.Visible = False
                    CboDeducteeCode.SelectedIndex = -1

                    ' If annexure details exist, the annex combo shows index 0 and the
                    ' senior-citizen box is locked; otherwise it shows index 1 and the box is
                    ' editable.
                    If IsAnnexureDetailExists() Then
                        cmbIsAnnexEntry.SelectedIndex = 0
                        chkIsSeniorCitizen.Enabled = False
                    Else
                        cmbIsAnnexEntry.SelectedIndex = 1
                        chkIsSeniorCitizen.Enabled = True
                    End If


                    CreateAnnexuresLinks("")
                    Fillform()
                End If
            End If
            ' Reached whenever validation passed, whether or not a row was saved.
            RadCommandBar1.Enabled = True
            Exit Sub
        Catch ex As Exception
            ' Exceptions are only logged; the user sees no message.
            Clslogger.LogInfo(ex)
        End Try
    End Sub

#Region "Event - frmClectionCalculation"
    Private Sub CboDeDeducteeName_SelectedIndexChanged(sender As Object, e As EventArgs)

        Dim nonresidentcheck As Boolean = False
        If gcurrentFormCode = "24Q" Then
            Try
                If CboDeDeducteeName.SelectedValue.ToString() <> "System.Data.DataRowView" Then
                    If CboDeDeducteeName.SelectedValue.ToString() <> "" Then
                        ChkReciepent()
                    End If
                End If
            Catch
                Clslogger.LogInfo(" CboDeDeducteeName loading data frmFDICalculation")
            End Try
            NewEditCheck = 2
            GetChallanValue()
            GetFillchallanamount()
        ElseIf gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then
            Dim Pan As String = ""

            Try
                If ObjTransaction.Rows.Count > 0 Then

                    Dim drobj As DataRow()
                    drobj = dttempDed.Select("[DeducteeID]='" & ObjTransaction.Rows(0)("DeducteeID") & "'")
                    Pan = drobj(0)("Pan").ToString()
                    sCatEmp = GetEmpCategory(CurrentFinyear, drobj(0)("DateOfBirth").ToString(), drobj(0)("RecState").ToString(), drobj(0)("Gender").ToString())
                End If
            Catch ex As Exception
            End Try

            Try

                If CboDeducteeCode.Text <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                    Dim Z As Integer = ChkReciepent()
                    ChkReciepent()
                    If Z = 1 Then
                        If gCurrentFormCode = "26Q" Then
                            lblDeducteeCode.Text = "(" & Z & "-Company)"
                        ElseIf gCurrentFormCode = "27Q" Then
                            lblDeducteeCode.Text = "(" & Z & "-Company)"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            lblDeducteeCode.Text = "(" & Z & "-Company)"
                        End If
                    ElseIf Z = 2 Then
                        If gCurrentFormCode = "26Q" Then
                            lblDeducteeCode.Text = "(" & Z & "-Non Company)"
                        ElseIf gCurrentFormCode = "27Q" Then
                            lblDeducteeCode.Text = "(" & Z & "-Non Company)"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            lblDeducteeCode.Text = "(" & Z & "-Non Company)"
                        End If

                    End If
                Else
                    lblDeducteeCode.Text = ""
                End If
            Catch ex As Exception
                Clslogger.LogInfo(ex.Message)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' One handler serves the name, code, PAN and challan-serial combos, and sender.name is
    ''' resolved late-bound. Each of the four combos' SelectedValue holds a DeducteeID.
    ''' </summary>
    Private Sub CboDeDeducteeName_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles CboDeDeducteeName.SelectedIndexChanged, CboDeducteeCode.SelectedIndexChanged, CboDeducteePAN.SelectedIndexChanged, cmbChlnSerial.SelectedIndexChanged

        If sender.name = "cmbChlnSerial" Then
            If FirstTimeLoad Then
                Return
            End If
        End If
        ' For 27EQ, CheckBox1 is cleared first. If it was checked, its ToggleStateChanged handler
        ' sets gCurrentFormCode to 27Q before the branches below are tested.
        If gCurrentFormCode = "27EQ" Then
            CheckBox1.Checked = False
        End If
        Dim nonresidentcheck As Boolean = False
        If gcurrentFormCode = "24Q" Then
            Try
                If CboDeDeducteeName.SelectedValue.ToString() <> "System.Data.DataRowView" Then
                    If CboDeDeducteeName.SelectedValue.ToString() <> "" Then
                        ChkReciepent()
                    End If
                End If
            Catch
                Clslogger.LogInfo(" CboDeDeducteeName loading data frmOtherSectionCalculation2013")
            End Try
            ' For 24Q, only the recipient type is rechecked before the challan fields are
            ' reloaded.
            NewEditCheck = 2
            GetChallanValue()
            GetFillchallanamount()
        ElseIf gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then
            Dim Pan As String = ""
            Try
                Dim drobj As DataRow()
                ' If no deductee row matches, drobj(0) throws and the empty Catch swallows it, so
                ' UpdateDeducteeDetails is skipped.
                drobj = dttempDed.Select("[DeducteeID]='" & CboDeducteePAN.SelectedValue & "'")
                Pan = drobj(0)("Pan").ToString()


                If drobj.Count > 0 Then UpdateDeducteeDetails(drobj)

            Catch ex As Exception
            End Try
            Try

                ' ChkReciepent's result picks the label: 1 gives "(1-Company)" and 2 gives "(2-Non
                ' Company)". Any other value leaves the label as it was. All three form codes
                ' produce the same text.
                If CboDeducteeCode.Text <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                    Dim Z As Integer = ChkReciepent()
                    ChkReciepent()
                    If Z = 1 Then
                        If gCurrentFormCode = "26Q" Then
                            lblDeducteeCode.Text = "(" & Z & "-Company)"
                        ElseIf gCurrentFormCode = "27Q" Then
                            lblDeducteeCode.Text = "(" & Z & "-Company)"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            lblDeducteeCode.Text = "(" & Z & "-Company)"
                        End If
                    ElseIf Z = 2 Then
                        If gCurrentFormCode = "26Q" Then
                            lblDeducteeCode.Text = "(" & Z & "-Non Company)"
                        ElseIf gCurrentFormCode = "27Q" Then
                            lblDeducteeCode.Text = "(" & Z & "-Non Company)"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            lblDeducteeCode.Text = "(" & Z & "-Non Company)"
                        End If

                    End If
                Else
                    lblDeducteeCode.Text = ""
                End If
            Catch ex As Exception
                Clslogger.LogInfo(ex.Message)
            End Try
        End If
        ' From financial year 2017 on, the deductee's resident flag decides the form: "N" or
        ' DBNull checks CheckBox1 and selects 26Q, and any other value selects 27Q.
        If Not CurrentFinyear < 2017 Then
            If CboDeducteeCode.Text <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                Dim drobj As DataRow()
                drobj = dttempDed.Select("[DeducteeID]='" & CboDeducteeCode.SelectedValue & "'")
                If drobj.Length = 0 Then Exit Sub

                Try
                    ' A blank flag is written back to the cached row as "N". Any failure of this
                    ' test is swallowed, and a null flag is still caught by the IsDBNull test
                    ' below.
                    If drobj(0)("IsDeducteeResident") = "" Then drobj(0)("IsDeducteeResident") = "N"
                Catch ex As Exception

                End Try
                If drobj(0)("IsDeducteeResident").ToString() = "N" Or IsDBNull(drobj(0)("IsDeducteeResident")) Then

                    CheckBox1.Checked = True
                    gcurrentFormCode = "26Q"

                Else
                    CheckBox1.Checked = False
                    gcurrentFormCode = "27Q"

                End If
                Dim formChanged As Boolean = formcode <> gCurrentFormCode
                formcode = gCurrentFormCode
                ' The challan serial list is rebuilt only when another combo raised the event and the
                ' deductee's form code differs from the list's, so the challan the user picked stays.
                If sender.name <> "cmbChlnSerial" AndAlso formChanged Then
                    FillChlnSerial()
                End If
                ' Called directly with Nothing arguments so that cmbFormCode and gCurrentFormCode
                ' stay in step even when the checkbox state did not change and so raised no event.
                CheckBox1_CheckedChanged(sender, CType(Nothing, Telerik.WinControls.UI.StateChangedEventArgs))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The stored deductee ID is cleared and any previous dialog instance is disposed, so the
    ''' master form opens fresh in transaction mode. FillDeductee then reloads the combos so a newly
    ''' created deductee can be picked.
    ''' </summary>
    Private Sub BtnCreateEmp_Click(sender As Object, e As EventArgs) Handles BtnCreateEmp.Click

        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        FrmDeducteeMaster.Dispose()
        FrmDeducteeMaster.ShowInTaskbar = False
        FrmDeducteeMaster.FromTrans = True
        FrmDeducteeMaster.ShowDialog(Me)

        FillDeductee()


    End Sub

    ''' <summary>
    ''' Keeps the form-code combo and the global in step: checked gives index 0 and 26Q, unchecked
    ''' gives index 1 and 27Q.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CheckBox1.ToggleStateChanged


        If CheckBox1.Checked Then
            cmbFormCode.SelectedIndex = 0
            gCurrentFormCode = "26Q"
        Else
            cmbFormCode.SelectedIndex = 1
            gCurrentFormCode = "27Q"

        End If
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' The dialog gets a reference to this form, through which it can set
            ' fdFromSearchDeductee. It returns the chosen ID in My.Settings.G_DeducteeID.
            FrmSearchDeductee.OthSecCalFD = Me
            FrmSearchDeductee.ShowDialog(Me)
            If fdFromSearchDeductee Then
                ' A loaded transaction has its DeducteeID replaced. Setting the code combo then
                ' raises the shared selection handler, which refreshes the deductee details.
                If ObjTransaction.Rows.Count > 0 Then
                    ObjTransaction.Rows(0)("DeducteeID") = My.Settings.G_DeducteeID
                Else
                    CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                End If
                CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID

            Else

            End If

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
#End Region


#Region "Assign amount to variables"

    ''' <summary>
    ''' Any edit to amount, interest, dates, rate, interest mode or GL head resets
    ''' TotalApplicableAmount and recalculates at once, so each keystroke gives a fresh result.
    ''' </summary>
    Private Sub txtFDAmount_TextChanged(sender As Object, e As EventArgs) Handles txtFDAmount.TextChanged, txtInerest.TextChanged, dtOpening.TextChanged, txtROIn.TextChanged, dtMaturity.TextChanged, cmbModOfInt.TextChanged, cmbGLHeadID.TextChanged

        TotalApplicableAmount = 0
        FDCalculation()

    End Sub


#End Region

#Region "194I Calculation"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' A deductee name must be chosen before the salary details dialog can open.
        If Len(CboDeDeducteeName.Text) > 0 Then
        Else
            ShowMessage("Please Select Employee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Dim Year As Integer = CurrentFinyear
        ' Years from 2018 use the 2018 dialog, and earlier years use the 2013 one. Disposing the
        ' default instance after the modal closes makes the next access create a new form.
        If (Year >= 2018) Then
            FrmSalaryDetails2018.ShowDialog(Me)
            FrmSalaryDetails2018.Close()
            FrmSalaryDetails2018.Dispose()
        Else
            FrmSalaryDetails2013.ShowDialog(Me)
            FrmSalaryDetails2013.Close()
            FrmSalaryDetails2013.Dispose()
        End If
    End Sub
#End Region

    Private Sub frmFDICalculation_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Try

            ' The seven challan fields share the group width minus 50 in percentages that total
            ' 100 (14, 13, 17, 17, 13, 13, 13), each starting 5 px after the previous one, with
            ' its caption aligned above it. For example, a width of 1050 gives 1000, so the
            ' challan field is 140, BSR 130 and the date 170. Int truncates any fractions.
            Dim EachLblWidth As Integer = GroupBox2.Width - 50

            txtChallan.Width = Microsoft.VisualBasic.Int(EachLblWidth * 14 / 100)
            txtBSR.Width = Microsoft.VisualBasic.Int(EachLblWidth * 13 / 100)
            txtBSR.Left = txtChallan.Left + txtChallan.Width + 5
            Label17.Left = txtBSR.Left
            txtDateDeposit.Width = Microsoft.VisualBasic.Int(EachLblWidth * 17 / 100)
            txtDateDeposit.Left = txtBSR.Left + txtBSR.Width + 5
            Label34.Left = txtDateDeposit.Left
            txtTDSDetails.Width = Microsoft.VisualBasic.Int(EachLblWidth * 17 / 100)
            txtTDSDetails.Left = txtDateDeposit.Left + txtDateDeposit.Width + 5
            Label16.Left = txtTDSDetails.Left
            ' On screens narrower than 1280 px, the TDS caption wraps onto two lines at y = 9 to
            ' fit the narrower field.
            If My.Computer.Screen.Bounds.Width < 1280 Then
                Label16.Text = "TDS +Surcharge +" & vbNewLine & " EC + SHEC"
                Label16.Location = New Point(txtTDSDetails.Left, 9)
            End If

            txtOthers.Width = Microsoft.VisualBasic.Int(EachLblWidth * 13 / 100)
            txtOthers.Left = txtTDSDetails.Left + txtTDSDetails.Width + 5
            Label14.Left = txtOthers.Left
            txtInerest.Width = Microsoft.VisualBasic.Int(EachLblWidth * 13 / 100)
            txtInerest.Left = txtOthers.Left + txtOthers.Width + 5
            Label15.Left = txtInerest.Left
            txtFees.Width = Microsoft.VisualBasic.Int(EachLblWidth * 13 / 100)
            txtFees.Left = txtInerest.Left + txtInerest.Width + 5
            Label1.Left = txtFees.Left

            ' Panel4 takes half of the width GroupBox1 has left after Panel2.
            Panel4.Width = (GroupBox1.Width - Panel2.Width) / 2
            Lbl13.Location = New Point(Lbl13.Location.X, CboDeducteeCode.Top)

            ' On screens at least 1280 px wide, each of the four combos grows by 100 px and moves
            ' left by 100, so its right edge stays in place.
            If My.Computer.Screen.Bounds.Width >= 1280 Then
                Dim X As Integer = cmbChlnSerial.Location.X - 100
                Dim Y As Integer = cmbChlnSerial.Location.Y

                cmbChlnSerial.Width = cmbChlnSerial.Width + 100
                cmbChlnSerial.Location = New Point(X, Y)


                X = CboDeducteeCode.Location.X - 100
                Y = CboDeducteeCode.Location.Y

                CboDeducteeCode.Width = CboDeducteeCode.Width + 100
                CboDeducteeCode.Location = New Point(X, Y)


                X = CboDeducteePAN.Location.X - 100
                Y = CboDeducteePAN.Location.Y
                CboDeducteePAN.Width = CboDeducteePAN.Width + 100
                CboDeducteePAN.Location = New Point(X, Y)

                X = CboDeDeducteeName.Location.X - 100
                Y = CboDeDeducteeName.Location.Y
                CboDeDeducteeName.Width = CboDeDeducteeName.Width + 100
                CboDeDeducteeName.Location = New Point(X, Y)

            End If
            ''Panel chln Left
            Panel6.Width = Panel9.Width / 3

            ''Panel chln centre
            Panel7.Width = Panel9.Width / 3

            ''Panel chln right
            Panel8.Width = Panel9.Width / 3

            ' After each panel is set to a third of Panel9, the side panels keep their thirds when
            ' docked and the centre panel fills whatever remains.
            Panel7.Dock = DockStyle.Fill
            Panel6.Dock = DockStyle.Left
            Panel8.Dock = DockStyle.Right

            Try
                ' The title embeds the text for section 194A. Any failure here is ignored.
                FrmRegular.Text = RegCap & "[" & SEC.getTextFormValue("194A") & "]"
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        Try
            ' The recipient-type combo index is taken from ChkReciepent. Failures leave the combo
            ' unchanged.
            CmbRecipientType.SelectedIndex = ChkReciepent()
        Catch ex As Exception

        End Try

        ' Set only after the layout and recipient steps have run, so code checking IsFormShown
        ' sees a fully laid-out form.
        IsFormShown = True
    End Sub

#Region "Recipient code"
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
#End Region

    Private Sub chkBox194N3Preceeding_CheckedChanged(sender As Object, e As EventArgs)

    End Sub


    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click

    End Sub


End Class
