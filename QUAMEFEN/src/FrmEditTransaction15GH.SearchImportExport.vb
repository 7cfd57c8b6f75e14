' Handles the deductee grid's Form 15G/15H tasks. It searches Dgv_Deductee into LstDedType,
' imports income and detail sheets through FrmImportExcel, and exports selected deductees or an
' empty structure. It also deletes the current quarter's transactions and loads per-quarter
' acknowledgement numbers. Dgv_Deductee is the shared source: column 3 holds the deductee ID used
' by export (through EmpId) and by delete. Imports and deletes end with refreshGrid so the grid
' shows the stored data again. Option Compare Text makes "=" and Select Case string tests here
' case-insensitive, so "quarter-1" matches "Quarter-1".
Option Compare Text

Imports System.ComponentModel
Imports System.Data.OleDb
Imports DataAccessLayer.General
Imports System.IO
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.Enumerations
Imports GenerateSelectionQuary

Partial Public Class FrmEditTransaction15GH
    Inherits Telerik.WinControls.UI.RadForm

    Private FirstTimeLoad As Boolean = True

#Region " Global Declarations "
    Dim dtAllDedDetails As New DataTable
    Public DtAllDedDetailsForm15GH As New DataTable
    Public DtAllIncomeDetailsForm15GH As New DataTable
    Dim m_success As Boolean = True
    Private AckFormName As String = "" ' sFRECD
    '------------ Tds Return Grid Stuff -----------------
    Private qs As String = ""
    Private ctr As New ContextMenuStrip()
    Private dgv As String = ""
    Private EmpBoolCheck As Boolean = True
    Private PanNumber As String = ""
#End Region

#Region " Private subs and functions which are hidden "
    ''' <summary>
    ''' Both the search type and the search text must be filled, otherwise the user gets a message
    ''' and nothing changes. LstDedType is then emptied, and every Dgv_Deductee row whose chosen
    ''' column contains the text becomes a new row with cells 1 to 4 copied across. Search type
    ''' index 1, 2 or 3 picks source column 1, 2 or 3, and both sides are lowercased before
    ''' Contains. For example, text "ab" with index 2 matches a cell " XABY ", because the trimmed,
    ''' lowercased cell is "xaby".
    ''' </summary>
    Private Sub BtnGo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnGo.Click
        'Code added for searching on pressing Go button 07 Jul 2011- Start
        If CmbSearch.Text = "" Then
            ShowMessage("Kindly select Search Type", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        ElseIf txtSearch.Text = "" Then
            ShowMessage("No value has been entered to search", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        LstDedType.Rows.Clear()
        Dim row As Integer

        If CmbSearch.SelectedIndex = 1 Then
            For row = 0 To Dgv_Deductee.RowCount - 1
                If Convert.ToString(Dgv_Deductee.Rows(row).Cells(1).Value).Trim.ToLower.Contains(txtSearch.Text.Trim.ToLower) Then
                    Dim i As Integer = -1
                    ' Grows the grid by one row and writes into the last index, so matches keep
                    ' their source order. Cell 0 starts as False, and LstDedType_CellBeginEdit
                    ' makes it the only cell the user can edit.
                    LstDedType.RowCount += 1
                    i = LstDedType.RowCount - 1
                    LstDedType.Rows(i).Cells(0).Value = False
                    LstDedType.Rows(i).Cells(1).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(1).Value)
                    LstDedType.Rows(i).Cells(2).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(2).Value)
                    LstDedType.Rows(i).Cells(3).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(3).Value)
                    LstDedType.Rows(i).Cells(4).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(4).Value)
                End If
            Next
        End If

        If CmbSearch.SelectedIndex = 2 Then
            For row = 0 To Dgv_Deductee.RowCount - 1
                If Convert.ToString(Dgv_Deductee.Rows(row).Cells(2).Value).Trim.ToLower.Contains(txtSearch.Text.Trim.ToLower) Then
                    Dim i As Integer = -1
                    LstDedType.RowCount += 1
                    i = LstDedType.RowCount - 1
                    LstDedType.Rows(i).Cells(0).Value = False
                    LstDedType.Rows(i).Cells(1).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(1).Value)
                    LstDedType.Rows(i).Cells(2).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(2).Value)
                    LstDedType.Rows(i).Cells(3).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(3).Value)
                    LstDedType.Rows(i).Cells(4).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(4).Value)
                End If
            Next
        End If

        If CmbSearch.SelectedIndex = 3 Then
            For row = 0 To Dgv_Deductee.RowCount - 1
                If Convert.ToString(Dgv_Deductee.Rows(row).Cells(3).Value).Trim.ToLower.Contains(txtSearch.Text.ToLower) Then
                    Dim i As Integer = -1
                    LstDedType.RowCount += 1
                    i = LstDedType.RowCount - 1
                    LstDedType.Rows(i).Cells(0).Value = False
                    LstDedType.Rows(i).Cells(1).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(1).Value)
                    LstDedType.Rows(i).Cells(2).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(2).Value)
                    LstDedType.Rows(i).Cells(3).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(3).Value)
                    LstDedType.Rows(i).Cells(4).Value = Convert.ToString(Dgv_Deductee.Rows(row).Cells(4).Value)
                End If
            Next
        End If

        ' Index 0 skips filtering and repopulates the list through fillDeducteType, after the
        ' clear done above.
        If CmbSearch.SelectedIndex = 0 Then
            fillDeducteType()
        End If

        ' 07 Jul 2011 - End
    End Sub
    ''' <summary>
    ''' Rebuilds EmpId from column 3 of every Dgv_Deductee row in grid order. ReDim EmpId(0) runs
    ''' first, so with no rows EmpId still holds one element that is never assigned. The Short
    ''' counter means the row count must fit in a Short.
    ''' </summary>
    Public Sub GetEmpIDtoExport()
        Dim i As Short
        ReDim EmpId(0)
        For i = 0 To Dgv_Deductee.Rows.Count - 1
            ReDim Preserve EmpId(i)
            EmpId(i) = Dgv_Deductee.Rows(i).Cells(3).Value
        Next
    End Sub
    ''' <summary>
    ''' The chosen workbook's "Form 15GH" sheet is read through FetchExcelData, and the table is
    ''' renamed to TableForm15GH. It is then handed to the FrmImportExcel default instance together
    ''' with the import type, before that form opens modally. The grid refreshes after the dialog
    ''' closes, but only when a dataset came back.
    ''' </summary>
    Private Sub Imp15GHToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles Imp15GHToolStripMenuItem1.Click
        Try

            Dim FD As New OpenFileDialog
            With FD
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "Income15G15H.xls"
            End With
            If FD.ShowDialog() = DialogResult.OK Then

                ' IndexOf returns -1 when the text is absent and 0 when the path starts with it,
                ' and both are rejected. Because FileName is a full path,
                ' "C:\Data\Income15G15H.xls" gives 8 and passes.
                If FD.FileName.IndexOf("Income15G15H") < 1 Then
                    If FD.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    Me.Cursor = Cursors.Default
                    ShowMessage("Wrong file selected, Please select correct income 15G / 15H Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                Dim clsDL As New DataAccessLayer.ClsDLDataManager
                Dim Exceldataset As New DataSet

                Exceldataset = clsDL.FetchExcelData(FD.FileName, "Form 15GH", 1, 0)

                ' Quarter combo index 0 to 3 becomes gCurrentQuarter 1 to 4, stored globally
                ' before the import dialog opens.
                gCurrentQuarter = TlsCmbQuarter.SelectedIndex + 1
                If Not IsNothing(Exceldataset) Then
                    ' TableForm15GH is also the header table that TlsDeleteDed_Click deletes from.
                    Exceldataset.Tables(0).TableName = "TableForm15GH"
                    FrmImportExcel.DSOrg = Exceldataset
                    FrmImportExcel.sImpType = "Form 15GH"
                    FrmImportExcel.ShowDialog(Me)
                    refreshGrid()
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Works like the income import, but reads the "Form 15GH Detail" sheet and renames the table
    ''' to IncomeDetailsForm15GH, the detail table the delete handler also clears. It applies the
    ''' same file-name rule, so both sheets come from a workbook named Income15G15H.
    ''' </summary>
    Private Sub ImpDetails15GHToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ImpDetails15GHToolStripMenuItem1.Click
        Try

            Dim FD As New OpenFileDialog
            With FD
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "Income15G15H.xls"
            End With
            If FD.ShowDialog() = DialogResult.OK Then

                If FD.FileName.IndexOf("Income15G15H") < 1 Then
                    If FD.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    Me.Cursor = Cursors.Default
                    ShowMessage("Wrong file selected, Please select correct Form 15GH Detail Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                Dim clsDL As New DataAccessLayer.ClsDLDataManager
                Dim Exceldataset As New DataSet

                Exceldataset = clsDL.FetchExcelData(FD.FileName, "Form 15GH Detail", 1, 0)

                gCurrentQuarter = TlsCmbQuarter.SelectedIndex + 1
                If Not IsNothing(Exceldataset) Then
                    Exceldataset.Tables(0).TableName = "IncomeDetailsForm15GH"
                    FrmImportExcel.DSOrg = Exceldataset
                    FrmImportExcel.sImpType = "Form 15GH Detail"
                    FrmImportExcel.ShowDialog(Me)
                    refreshGrid()
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Collects every deductee ID in the grid and builds a quoted, comma-separated list from them
    ''' for Forn15GHExporttoExcel. The workbook is written by Export15GHFile only when that query
    ''' returns at least one row. Export15GHFile receives the raw EmpId array, not the built list.
    ''' </summary>
    Private Sub ExportWithData15GHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportWithData15GHToolStripMenuItem.Click
        Try

            If Dgv_Deductee.RowCount = 0 Then
                ShowMessage("No Data To Export", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            GetEmpIDtoExport()
            If IsNothing(EmpId) Then
                ShowMessage("No Deductee Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' A quarter value of 0 is exported as Q1, and any other value maps directly: 3 gives
            ' "Q3".
            Dim sQuart As String = "Q" & IIf(gCurrentQuarter = 0, 1, gCurrentQuarter)

            Dim sExportCode As String = ""

            Dim ds As New DataSet
            Dim i As Short
            ' Each ID is wrapped in single quotes, with embedded quotes doubled. IDs A1 and O'B
            ' give "'A1','O''B',". A Nothing element ends the handler silently, with no export and
            ' no message.
            For i = 0 To EmpId.Length - 1
                If Not IsNothing(EmpId(i)) Then
                    sExportCode = sExportCode & "'" & Replace(EmpId(i), "'", "''") & "',"
                Else
                    Exit Sub
                End If
            Next i
            ' Mid drops the last character, the trailing comma. The list is never empty here,
            ' because the grid has rows and every element was appended.
            sExportCode = Mid(sExportCode, 1, Len(sExportCode) - 1)
            ds = Forn15GHExporttoExcel(sExportCode, gCurrentFinyear, My.Settings.gCurrentOrgID, sQuart)

            If ds.Tables(0).Rows.Count > 0 Then
                Export15GHFile("Income15G15H.xls", EmpId, "Form15", sQuart)
            Else
                ShowMessage("No Deductee Income Detail Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Passes an empty second argument, whereas the data export passes the collected IDs and
    ''' quarter to Export15GHFile.
    ''' </summary>
    Private Sub ExportStructure15GHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportStructure15GHToolStripMenuItem.Click

        ExportFile("Income15G15H.xls", "")

    End Sub


#Region " Tools Calling Screens"

    ''' <summary>
    ''' Clears G_DeducteeID in settings and saves them before the deductee master opens, so that
    ''' form finds no stored deductee ID. The form is disposed after its modal session, and this
    ''' form is re-enabled afterwards.
    ''' </summary>
    Private Sub TlsNewDed_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlsNewDed.Click
        Try
            My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString
            My.Settings.G_DeducteeID = ""
            My.Settings.Save()
            Dim frmDeducteeMaster As New FrmDeducteeMaster15GH
            frmDeducteeMaster.ShowDialog(Me)
            frmDeducteeMaster.Dispose()
            Me.Enabled = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub TlsEditDed_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlsEditDed.Click
        OpenSelectedRecord()
    End Sub

    ''' <summary>
    ''' Deletes both the header rows and the income-detail rows of each selected deductee for the
    ''' current organisation, year and selected quarter. All statements are queued in sArrpr and run
    ''' as one executeTransaction call, and the grid refreshes only when that call returns True. For
    ''' example, ID "D01" under "Quarter-2" adds two deletes filtered on Quarter='Q2' and
    ''' DeducteeID='D01'.
    ''' </summary>
    Private Sub TlsDeleteDed_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlsDeleteDed.Click
        Try
            Dim DedSelectIds(Dgv_Deductee.SelectedRows.Count - 1) As String
            Dim strquarter As String = ""
            Dim i As Integer = 0
            sArrpr = New ArrayList
            ' A True result from organizationcheck ends the handler before any ID is gathered or
            ' any message is shown.
            If organizationcheck() = True Then Exit Sub

            ' Sized to the selection count and filled in grid order by walking ChildRows and
            ' keeping the selected ones. Column 3 is the same ID column used by search and export.
            Dim IDs(Dgv_Deductee.SelectedRows.Count - 1) As String
            Dim Id As Integer = 0
            For row As Integer = 0 To Dgv_Deductee.Rows.Count - 1
                If Dgv_Deductee.ChildRows(row).IsSelected = True Then
                    IDs(Id) = Dgv_Deductee.ChildRows(row).Cells(3).Value.ToString
                    Id += 1
                End If
            Next

            ' Quarter text maps to the stored code Q1 to Q4. Text that matches no case leaves
            ' strquarter empty.
            Select Case TlsCmbQuarter.SelectedItems(0).Text.ToString

                Case "Quarter-1" : strquarter = "Q1"
                Case "Quarter-2" : strquarter = "Q2"
                Case "Quarter-3" : strquarter = "Q3"
                Case "Quarter-4" : strquarter = "Q4"

            End Select


            If ShowMessage("Do you wish to delete the selected Form 15G/H Transaction?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                If Dgv_Deductee.SelectedRows.Count > 0 Then

                    For i = 0 To IDs.Length - 1

                        ' Doubling single quotes keeps an ID such as O'B inside its string
                        ' literal.
                        sArrpr.Add("delete from TableForm15GH where OrgId ='" & My.Settings.gCurrentOrgID & "' AND finyear =" & My.Settings.GFiancialYear & " AND Quarter ='" & strquarter & "' AND DeducteeID='" & Replace(IDs(i), "'", "''") & "'")
                        sArrpr.Add("delete from IncomeDetailsForm15GH where OrgId ='" & My.Settings.gCurrentOrgID & "' AND finyear =" & My.Settings.GFiancialYear & " AND Quarter ='" & strquarter & "' AND DeducteeID='" & Replace(IDs(i), "'", "''") & "'")
                    Next


                End If
            End If
            If DataAccessLayer.ClsDLDataManager.executeTransaction(sArrpr) Then
                refreshGrid()
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Reloads the full list, then puts the focus on the deductee type combo.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        fillDeducteType()
        CmbDeducteeType.Focus()
    End Sub

    Private Sub CommandBarButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton1.Click


    End Sub

    ''' <summary>
    ''' Clears the four quarter boxes and, when an organisation ID is set, reads the first
    ''' acknowledgement row for that organisation and year, narrowed by form code when one is given.
    ''' The return value is the acknowledgement for quarter sQt, and only that quarter's box is left
    ''' editable. For example, sQt = 3 returns Acknowledgement3 and unlocks only txtThirdQ. Any
    ''' other sQt unlocks all four boxes and returns "". On an exception the value gathered so far
    ''' is returned, and the reader is always closed in Finally.
    ''' </summary>
    Private Function GetandFillAchnoledgement(ByVal sQt As Integer, Optional ByVal sFormCode As String = "") As String
        Dim sAck As String = String.Empty
        Dim mRs As OleDbDataReader = Nothing
        Try
            txtFirstQ.Text = ""
            txtSecondQ.Text = ""
            txtThirdQ.Text = ""
            txtFourthQ.Text = ""

            Dim sSQLQuery As String = ""

            If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then
                sSQLQuery = " Select Acknowledgement1,Acknowledgement2,Acknowledgement3,Acknowledgement4 "
                sSQLQuery = sSQLQuery + " from  AcknowledgementMaster15GH  "



                sSQLQuery = sSQLQuery + " where Orgid='" & My.Settings.gCurrentOrgID & "' and FinYear =" & gCurrentFinyear & " "
                If sFormCode.ToString.Length > 0 Then
                    sSQLQuery = sSQLQuery + " and FormCode='" & Replace(sFormCode, "'", "''") & "' "
                End If
                mRs = DataAccessLayer.ClsDLDataManager.getDataReader(sSQLQuery)

                If mRs.HasRows Then
                    mRs.Read()
                    txtFirstQ.Text = mRs("Acknowledgement1").ToString
                    txtSecondQ.Text = mRs("Acknowledgement2").ToString
                    txtThirdQ.Text = mRs("Acknowledgement3").ToString
                    txtFourthQ.Text = mRs("Acknowledgement4").ToString
                    pnlAcknowledgement.Visible = False
                Else
                    txtFirstQ.ReadOnly = False
                    txtSecondQ.ReadOnly = False
                    txtThirdQ.ReadOnly = False
                    txtFourthQ.ReadOnly = False

                    ' Pulls the panel left so its right edge stays within the form. With form
                    ' width 800, panel width 300 and Left 600, Left becomes 500.
                    If pnlAcknowledgement.Left > (Me.Width - pnlAcknowledgement.Width) Then
                        pnlAcknowledgement.Left = Me.Width - pnlAcknowledgement.Width
                    End If
                    pnlAcknowledgement.Visible = False

                End If

                Select Case sQt
                    Case 1
                        sAck = txtFirstQ.Text
                        txtSecondQ.ReadOnly = True
                        txtThirdQ.ReadOnly = True
                        txtFourthQ.ReadOnly = True
                        txtFirstQ.ReadOnly = False
                    Case 2
                        sAck = txtSecondQ.Text
                        txtFirstQ.ReadOnly = True
                        txtThirdQ.ReadOnly = True
                        txtFourthQ.ReadOnly = True
                        txtSecondQ.ReadOnly = False
                    Case 3
                        sAck = txtThirdQ.Text
                        txtFirstQ.ReadOnly = True
                        txtSecondQ.ReadOnly = True
                        txtFourthQ.ReadOnly = True
                        txtThirdQ.ReadOnly = False
                    Case 4
                        sAck = txtFourthQ.Text
                        txtFirstQ.ReadOnly = True
                        txtSecondQ.ReadOnly = True
                        txtThirdQ.ReadOnly = True
                        txtFourthQ.ReadOnly = False
                    Case Else
                        txtFirstQ.ReadOnly = False
                        txtSecondQ.ReadOnly = False
                        txtThirdQ.ReadOnly = False
                        txtFourthQ.ReadOnly = False
                End Select

            End If
            Return sAck
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            Return sAck
        Finally
            If mRs IsNot Nothing Then
                mRs.Close()
            End If
        End Try
    End Function


    Private Sub CommandBarButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' CommandBarButton1 is enabled only for financial years after 2013: 2014 enables it and 2013
    ''' disables it.
    ''' </summary>
    Private Sub FrmEditTransaction15GH_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If gCurrentFinyear > 2013 Then
            CommandBarButton1.Enabled = True
        Else
            CommandBarButton1.Enabled = False
        End If
    End Sub

#End Region

#Region " Form Level Events"

    ''' <summary>
    ''' Reading Me.Handle creates the window handle so its extended style can be read and changed.
    ''' WS_EX_COMPOSITED makes Windows paint the form and its child controls double-buffered, bottom
    ''' to top.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' set window style
        Dim Style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        Style = Style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, (Style))

        AddHandler Me.RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    ''' <summary>
    ''' Cancelling here stops the command bar's customize menu from ever opening.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As CancelEventArgs)
        e.Cancel = True
    End Sub

#End Region

    ''' <summary>
    ''' Only column 0 can be edited, so the text in columns 1 to 4 copied in by the search stays as
    ''' copied.
    ''' </summary>
    Private Sub LstDedType_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles LstDedType.CellBeginEdit
        If e.ColumnIndex > 0 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the grid is empty. Otherwise it opens the attachments dialog with
    ''' transaction type 1, the current organisation and an empty transaction ID, and disposes the
    ''' dialog afterwards.
    ''' </summary>
    Private Sub CommandBarButton3_Click(sender As Object, e As EventArgs) Handles CommandBarButton3.Click
        If Dgv_Deductee.RowCount = 0 Then Exit Sub
        Dim FrmAttachFiles As New FrmAttachFiles()
        FrmAttachFiles.TranType = 1
        FrmAttachFiles.OrgID = My.Settings.gCurrentOrgID.ToString
        FrmAttachFiles.TranID = ""
        FrmAttachFiles.ShowDialog(Me)
        FrmAttachFiles.Dispose()
    End Sub
    ''' <summary>
    ''' Cancels the context menu only when it is opened from a row header cell, so other cells keep
    ''' their menu.
    ''' </summary>
    Private Sub LstDedType_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles LstDedType.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
End Class
