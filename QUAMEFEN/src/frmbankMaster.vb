' Maintains the BankMaster table of bank records (BSR code, name, branch, address) through text
' boxes and a grid. On load the form gets a row template, the list of BSR codes and the full grid.
' Double-clicking a grid row loads it into the text boxes and switches to edit mode. The save
' button then either updates that row by its BSRID or inserts a new one. Save, delete and New
' clear the fields and reload both the code list and the grid. The Find check box shows a code
' list that narrows the grid to one code.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass
Imports GenricClass.ClsCommon
Imports Telerik.WinControls.UI

Public Class frmbankMaster

    ''' <summary>
    ''' Holds one table, renamed "BankMaster" at load, which is only used as a schema template for
    ''' building inserted rows.
    ''' </summary>
    Dim DtBankDetails As New DataSet
    Dim binsrc As New BindingSource
    Dim BSRvarification As New GenricClass.BSRCode
    ''' <summary>
    ''' Set by a grid double-click and reset by New, a successful update or a delete; it decides
    ''' whether saving updates or inserts.
    ''' </summary>
    Dim BankEdit As Boolean = False
    Dim dt As DataTable
    ''' <summary>
    ''' Key of the row being edited; it is copied from the hidden grid column on double-click and
    ''' cleared by ClearFiels.
    ''' </summary>
    Dim BSRID As String = ""

    ''' <summary>
    ''' Runs the checks in a fixed order: BSR code format, then a non-blank bank name, then
    ''' duplicates. Each failed check shows a message and returns before anything is written.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim bsrcodev As Boolean


        Try

            bsrcodev = BSRvarification.BSRCodeformatcheck(TxtBankBSRCode.Text)


            If bsrcodev = False Then
                ShowMessage("Invalid BSR code format,enter 7 digit BSRCode eg:-0001077",
                MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                TxtBankBSRCode.Focus()
                Exit Sub
            End If


            If TxtBankName.Text.Trim = "" Then
                ShowMessage("Bank Name can't be Blank...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                TxtBankName.Focus()
                Exit Sub
            End If

            ' CheckBSRDuplicasy shows its own message, so a True result only needs to stop the
            ' save here.
            If CheckBSRDuplicasy() = True Then
                Exit Sub
            End If

            If BankEdit = True Then
                ' The update is keyed on the BSRID captured at double-click, not on the BSR code,
                ' so the code itself can be changed; single quotes are doubled to keep them
                ' literal inside the SQL strings.
                If executequery("update BankMaster set BSRCode='" & Replace(TxtBankBSRCode.Text.Trim, "'", "''") & "' , BankName='" & Replace(TxtBankName.Text, "'", "''") & "', BankBranch='" & Replace(TxtBankBranch.Text, "'", "''") &
                    "', BankAddress='" & Replace(TxtBankAddress.Text, "'", "''") & "' where BSRID='" & BSRID & "'", True) Then
                    ShowMessage("Data Update Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Call ClearFiels()
                    Call AddBsrCode()
                    FillGrid("")
                    BankEdit = False
                End If
                ' Leaves after the update attempt whether or not it succeeded, so the insert
                ' branch never runs in edit mode.
                Exit Sub
            Else

                Dim dr As DataRow
                dr = DtBankDetails.Tables("BankMaster").NewRow()
                ' A new GUID string becomes the row key that later updates and deletes use.
                dr("BSRID") = Guid.NewGuid.ToString()
                dr("BSRCode") = TxtBankBSRCode.Text.Trim
                dr("BankName") = TxtBankName.Text
                dr("BankBranch") = TxtBankBranch.Text
                dr("BankAddress") = TxtBankAddress.Text
                ' Clearing the template's rows first means SaveObject receives exactly the one new
                ' row, no matter what the load query filled in.
                DtBankDetails.Tables("BankMaster").Rows.Clear()
                DtBankDetails.Tables("BankMaster").Rows.Add(dr)

                If SaveObject(DtBankDetails.Tables("BankMaster"), "dfsdf", 0, Nothing, "BankMaster") = True Then

                    ShowMessage("Data saved Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Call ClearFiels()
                    Call AddBsrCode()
                    FillGrid("")
                Else
                    ShowMessage("error in saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If


            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True, after showing a message, when the entered BSR code already exists. In edit
    ''' mode an unchanged code skips the query. For example, editing a row whose grid code is
    ''' 0001077 and keeping 0001077 returns False at once. Under Option Compare Text that comparison
    ''' ignores case.
    ''' </summary>
    Private Function CheckBSRDuplicasy() As Boolean
        Dim BsrCodeDp As String

        CheckBSRDuplicasy = False
        If BankEdit = True Then
            If DGVBankMaster.CurrentRow.Cells("BSR Code").Value.ToString = TxtBankBSRCode.Text.Trim Then
                CheckBSRDuplicasy = False
                Exit Function
            End If
            ' The row being edited no longer has this code, so any match found here belongs to
            ' another row.
            BsrCodeDp = GetScalarValue("Select BSRCode from BankMaster where BSRCode='" & Replace(TxtBankBSRCode.Text.Trim, "'", "''") & "'")
        Else
            BsrCodeDp = GetScalarValue("Select BSRCode from BankMaster where BSRCode='" & Replace(TxtBankBSRCode.Text.Trim, "'", "''") & "'")
        End If


        ' Len treats Nothing as 0, so a missing result counts as no duplicate.
        If Len(BsrCodeDp) > 0 Then
            ShowMessage("Duplicate records in Bank, Kindly Check", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CheckBSRDuplicasy = True
            Exit Function
        Else

        End If

    End Function
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds the Find list from every BSR code in the table, sorted; the callers run it after
    ''' each change so deleted or renamed codes disappear.
    ''' </summary>
    Private Sub AddBsrCode()
        Dim Strsql As String
        Strsql = "Select BSRCode from BankMaster ORDER BY BSRCODE"
        Dim ODR As OleDb.OleDbDataReader = getDataReader(Strsql)

        ' The list is cleared before reading, so an empty table leaves it empty.
        cboAddBsrcode.Items.Clear()
        If ODR.HasRows = True Then
            While ODR.Read()
                cboAddBsrcode.Items.Add(ODR(0).ToString())
            End While
        Else
        End If
        ' Closes the reader so the connection behind it is not left held by an open reader.
        ODR.Close()
    End Sub

    ''' <summary>
    ''' Checking only reveals the list, and the grid narrows once a code is picked. Unchecking hides
    ''' the list and restores the full, reloaded grid.
    ''' </summary>
    Private Sub ChkFind_CheckedChanged(sender As Object, e As EventArgs) Handles ChkFind.ToggleStateChanged

        If ChkFind.Checked = True Then
            cboAddBsrcode.Visible = True
        Else
            cboAddBsrcode.Visible = False
            AddBsrCode()
            FillGrid("")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' With bsrcode False the BsCode argument is ignored and all rows load. The column aliases are
    ''' the names that the double-click, delete and duplicate code read cells by.
    ''' </summary>
    Private Sub FillGrid(ByVal BsCode As String, Optional ByVal bsrcode As Boolean = False)
        If bsrcode = False Then
            dt = getTable("Select BSRID, BSRCode as [BSR Code],BankName as [Bank Name], BankBranch as [Branch Name], BankAddress  as [Bank Address] from BankMaster ", True, False)
        Else
            dt = getTable("Select BSRID, BSRCode as [BSR Code],BankName as [Bank Name], BankBranch as [Branch Name], BankAddress  as [Bank Address] from BankMaster where bsrcode='" & Replace(BsCode.Trim, "'", "''") & "' ", True, False)
        End If
        DGVBankMaster.DataSource = dt
        ' Column 0 is BSRID, hidden but kept in the grid so edit and delete can still read the row
        ' key.
        DGVBankMaster.Columns(0).Width = 0
        DGVBankMaster.Columns(0).IsVisible = False
        ' Widths are set by index, so they depend on the column order in the SELECT above.
        DGVBankMaster.Columns(1).Width = 95
        DGVBankMaster.Columns(2).Width = 180
        DGVBankMaster.Columns(3).Width = 180
        DGVBankMaster.Columns(4).Width = 300

    End Sub

    ''' <summary>
    ''' A Nothing selection, which can happen after AddBsrCode clears the items, is ignored rather
    ''' than filtering on it.
    ''' </summary>
    Private Sub cboAddBsrcode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAddBsrcode.SelectedIndexChanged
        If ChkFind.Checked = True Then
            If cboAddBsrcode.SelectedItem Is Nothing Then
                Exit Sub
            End If
            Dim BSR = cboAddBsrcode.SelectedItem.ToString()
            FillGrid(BSR, True)
        Else
            FillGrid("")
        End If

    End Sub

    ''' <summary>
    ''' The template table has to be added and renamed here, because the insert path looks it up by
    ''' the name "BankMaster".
    ''' </summary>
    Private Sub frmbankMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ChangeBackGroundImage(Me)
        TxtBankName.Focus()
        DtBankDetails.Tables.Add(getTable("Select BSRID, BSRCode, BankName, BankBranch, BankAddress from BankMaster ", True, False))
        DtBankDetails.Tables(0).TableName = "BankMaster"
        AddBsrCode()
        FillGrid("")
    End Sub

    ''' <summary>
    ''' Resets only the text boxes and BSRID; callers reset BankEdit themselves.
    ''' </summary>
    Private Sub ClearFiels()
        BSRID = ""
        TxtBankBSRCode.Text = Nothing
        TxtBankName.Text = Nothing
        TxtBankBranch.Text = Nothing
        TxtBankAddress.Text = Nothing
    End Sub
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        ClearFiels()
        BankEdit = False
        ChkFind.Checked = False
        AddBsrCode()
        FillGrid("")
    End Sub

    ''' <summary>
    ''' Deletes the current grid row by its hidden BSRID without asking for confirmation, then
    ''' refreshes the form as a save does.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If DGVBankMaster.CurrentRow Is Nothing Then
            Exit Sub
        End If
        If executequery("Delete from BankMaster where BSRID='" & Replace(DGVBankMaster.CurrentRow.Cells("BSRID").Value.ToString, "'", "''") & "'", True) Then

            ShowMessage("Data Delete Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Call ClearFiels()
            Call AddBsrCode()
            FillGrid("")
            BankEdit = False
        End If

    End Sub

    ''' <summary>
    ''' Reading Me.Handle creates the window so that WS_EX_COMPOSITED can be added to its extended
    ''' style. That style makes Windows paint the form and its children double-buffered. The theme
    ''' package is loaded from the application's startup folder.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
        ' Add any initialization after the InitializeComponent() call.
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\" & "ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
        DataAccessLayer.ModCommon.ChangeTheme("ValrelixETDS")
    End Sub

    ''' <summary>
    ''' Switches to edit mode and copies the current row's cells into the text boxes; the cells are
    ''' read by their aliased column names.
    ''' </summary>
    Private Sub DGVBankMaster_CellDoubleClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVBankMaster.CellDoubleClick
        If DGVBankMaster.CurrentRow Is Nothing Then
            Exit Sub
        End If

        If DGVBankMaster.CurrentRow.Index <> -1 Then
            BankEdit = True
            If Len(Convert.ToString(DGVBankMaster.CurrentRow.Cells("BSRID").Value)) > 0 Then
                BSRID = Convert.ToString(DGVBankMaster.CurrentRow.Cells("BSRID").Value)
                TxtBankBSRCode.Text = DGVBankMaster.CurrentRow.Cells("BSR Code").Value
                TxtBankName.Text = DGVBankMaster.CurrentRow.Cells("Bank Name").Value
                TxtBankBranch.Text = DGVBankMaster.CurrentRow.Cells("Branch Name").Value
                TxtBankAddress.Text = DGVBankMaster.CurrentRow.Cells("Bank Address").Value
            End If
        End If

    End Sub

    ''' <summary>
    ''' Suppresses the context menu only when it is opened from a row header cell; other grid areas
    ''' keep their menu.
    ''' </summary>
    Private Sub DGVBankMaster_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles DGVBankMaster.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
End Class
