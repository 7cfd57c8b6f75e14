' Sets up the revised-statement master screen and routes its side buttons and top menu items to
' child forms and file actions. Load adjusts menu captions to the screen width, looks up the
' organisation name and fills the status bar with the date, organisation, quarter, financial-year
' range and form code. Each navigation button closes the previously open form, clears the button
' selection and then shows its target form. Menu items reuse the button handlers. Other items open
' the output folder, an acknowledgement PDF, the help manual or print dialogs on FrmFileShow.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports Telerik.WinControls


Partial Public Class frmRevisedMaster
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Closing disposes this form and shows frmTabParent again, so every path that closes the form
    ''' returns to the parent screen.
    ''' </summary>
    Private Sub frmRevisedMaster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        frmTabParent.Show()
    End Sub
    Private Sub frmRevisedMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.MenuStrip1.Renderer = New clsMenuRenderer
        ' On working areas narrower than 1440 pixels, the long captions are split over two lines
        ' with vbNewLine. The doubled ampersand shows a literal "&" instead of marking a mnemonic.
        If My.Computer.Screen.WorkingArea.Width < 1440 Then 'changes in Top Menu Strip with the resolution of 1280 * 768 .
            Me.CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem.Text = "Correction In Deductee /" + vbNewLine + "Add  Challan && Deductee"
            Me.CorrectionInSalaryDetailToolStripMenuItem.Text = "Correction In" + vbNewLine + "Salary Detail"
            Me.CancelationOfStatementToolStripMenuItem.Text = "Cancelation Of" + vbNewLine + "Statement"
            Me.CirrectToolStripMenuItem.Text = "Correction In" + vbNewLine + "Deductor"
        End If
        'Revision Info

        GlobalRevisedFunction.RevisedQtr = gCurrentQuarter
        ' The quarter is assigned just above because this query filters on it. Single quotes in
        ' the organisation id are doubled so the value stays inside its quoted literal.
        gCurrentOrgName = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select OrgName from OrganizationMasterRevised where Orgid='" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "' and Finyear=" & gCurrentFinyear & " and Quarter=" & GlobalRevisedFunction.RevisedQtr & " ")

        ' Builds the two-digit end year from the characters from position three onward. For
        ' example, "2023" gives "23", which becomes 24, so the label reads "FY(2023-24)". A
        ' one-digit result gets a leading zero, so "2008" gives "09".
        Dim nextFinyear As String = IIf(CStr(CInt(Mid(gCurrentFinyear, 3, 4)) + 1).Length = 1, "0" & CInt(Mid(gCurrentFinyear, 3, 4)) + 1, CStr(CInt(Mid(gCurrentFinyear, 3, 4)) + 1))
        'Form information
        ToolStripStatusLabel2.Text = Space(10) & Now.Date & Space(10)
        ToolStripStatusLabel2.Width = 150
        ' Ampersands in the organisation name are doubled so they show as text. Each status label
        ' is padded with ten spaces on both sides and given a fixed width.
        ToolStripStatusLabel4.Text = Space(10) & Replace(gCurrentOrgName, "&", "&&").ToUpper & Space(10)
        ToolStripStatusLabel4.Width = 250
        ToolStripStatusLabel6.Text = Space(10) & "Quarter - " & GlobalRevisedFunction.RevisedQtr & Space(10)
        ToolStripStatusLabel6.Width = 150
        ToolStripStatusLabel8.Text = Space(10) & "FY(" & gCurrentFinyear & "-" & nextFinyear & ")" & Space(10)
        ToolStripStatusLabel8.Width = 150
        ToolStripStatusLabel10.Text = Space(10) & "FormCode - " & GlobalRevisedFunction.StrCmbFormCode & Space(10)
        ToolStripStatusLabel10.Width = 150

        SetleftMenuButton()

        ' Making every column NotSortable stops header clicks from reordering the grid rows.
        DGV.BorderStyle = BorderStyle.None
        For Each column As DataGridViewColumn In Me.DGV.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    Private Sub SetCurrentButton(ByRef iBtn As Telerik.WinControls.UI.RadButton)
    End Sub


    ''' <summary>
    ''' Every navigation handler follows the same order: close the open child form, clear the button
    ''' highlight, then show the target form. The menu items below call these handlers directly, so
    ''' any change here also applies to the matching menu item.
    ''' </summary>
    Private Sub btndeductor_Click(sender As Object, e As EventArgs) Handles btndeductor.Click
        ClosePreviousOpenForm()
        RemoveSelectionFromButton()
        ShowMyForm(frmOrgInfo)
        SetCurrentButton(btndeductor)
    End Sub
    Private Sub btnPan_Click(sender As Object, e As EventArgs) Handles btnPan.Click

        ClosePreviousOpenForm()

        RemoveSelectionFromButton()
        ShowMyForm(frmPaninfo)
        SetCurrentButton(btnPan)

    End Sub
    Private Sub btnChallan_Click(sender As Object, e As EventArgs) Handles btnChallan.Click
        ClosePreviousOpenForm()


        RemoveSelectionFromButton()
        ShowMyForm(frmChallaninfo)
        SetCurrentButton(btnChallan)
    End Sub
    Private Sub btndeductee_Click(sender As Object, e As EventArgs) Handles btndeductee.Click
        ClosePreviousOpenForm()

        RemoveSelectionFromButton()
        ShowMyForm(frmDeducteeinfo)
        SetCurrentButton(btndeductee)

    End Sub
    Private Sub btnSalary_Click(sender As System.Object, e As System.EventArgs) Handles btnSalary.Click
        ClosePreviousOpenForm()

        RemoveSelectionFromButton()
        ShowMyForm(ShowDeductee)
        SetCurrentButton(btnSalary)
    End Sub

    ''' <summary>
    ''' Statement cancellation closes the open child form and then runs Cancelationfile. Unlike the
    ''' navigation buttons, it does not change the button selection.
    ''' </summary>
    Private Sub btnstatementcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnstatementcancel.Click
        ClosePreviousOpenForm()
        Cancelationfile()
    End Sub
    Private Sub btncancel_Click(sender As Object, e As EventArgs) Handles btncancel.Click
        CloseToolStripMenuItem_Click(sender, e)
    End Sub
    Private Sub btngen_Click(sender As Object, e As EventArgs) Handles btngen.Click
        generatefile()
    End Sub
    ''' <summary>
    ''' Runs after the form first appears. It calls GetArea and clears the button selection, which
    ''' is the same clearing the navigation handlers do before opening a form.
    ''' </summary>
    Private Sub frmRevisedMaster_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        GetArea()
        RemoveSelectionFromButton()
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, which already disposes the form and shows frmTabParent.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub GenerateFileToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GenerateFileToolStripMenuItem.Click
        btngen_Click(sender, e)
    End Sub

    Private Sub CorrectionInSalaryDetailToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CorrectionInSalaryDetailToolStripMenuItem.Click
        btnSalary_Click(sender, e)
    End Sub
    Private Sub CirrectToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CirrectToolStripMenuItem.Click
        btndeductor_Click(sender, e)
    End Sub
    Private Sub PanUpdateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PanUpdateToolStripMenuItem.Click
        btnPan_Click(sender, e)
    End Sub
    Private Sub CorrectionInChallanToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CorrectionInChallanToolStripMenuItem.Click
        btnChallan_Click(sender, e)
    End Sub
    Private Sub CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem.Click
        btndeductee_Click(sender, e)
    End Sub

    Private Sub CancelationOfStatementToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CancelationOfStatementToolStripMenuItem.Click
        btnstatementcancel_Click(sender, e)
    End Sub

    Private Sub GetFileToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GetFileToolStripMenuItem.Click
        Try

            ' The folder path starts with the drive letter of the application directory, followed
            ' by ":\Return\Revised\", the financial year, "Q" plus the quarter, the trimmed
            ' organisation name joined to OrgTanrrr by "_", and the form code. If the folder is
            ' missing, nothing happens.
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath.Substring(0, 1) & ":\Return\Revised\" & CStr(gCurrentFinyear) & "\Q" & gCurrentQuarter & "\" & GlobalRevisedFunction.TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode) Then
                Try
                    ' Starting a folder path opens it in the shell. If that throws, the inner
                    ' catch passes the same path as an argument to explorer.exe. Any other failure
                    ' reaches getErrorMsg.
                    Process.Start(My.Application.Info.DirectoryPath.Substring(0, 1) & ":\Return\Revised\" & CStr(gCurrentFinyear) & "\Q" & gCurrentQuarter & "\" & GlobalRevisedFunction.TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode)
                Catch ex As Exception
                    System.Diagnostics.Process.Start("explorer.exe", My.Application.Info.DirectoryPath.Substring(0, 1) & ":\Return\Revised\" & CStr(gCurrentFinyear) & "\Q" & gCurrentQuarter & "\" & GlobalRevisedFunction.TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode)
                End Try
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the PDF manual under TDSManual in the startup folder. Failures such as a missing file
    ''' are reported through getErrorMsg.
    ''' </summary>
    Private Sub BtnHelp_Click(sender As System.Object, e As System.EventArgs) Handles BtnHelp.Click
        Try
            System.Diagnostics.Process.Start(Application.StartupPath & "\TDSManual\Deductors_Manual_ver_1_5.pdf")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Private Sub AToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AToolStripMenuItem1.Click
        Try
            Dim OriginalFileName, strAcknowlgName, stFY As String
            OriginalFileName = My.Application.Info.DirectoryPath.Substring(0, 1) & ":\Return\Revised\" & CStr(gCurrentFinyear) & "\Q" & gCurrentQuarter & "\" & GlobalRevisedFunction.TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode
            ' Joins the year to the last two digits of the next year. For example, 2023 gives
            ' "202324".
            stFY = CStr(gCurrentFinyear) + Microsoft.VisualBasic.Right(CStr(gCurrentFinyear + 1), 2)
            ' The leading backslash joins the name to the folder path. For example, quarter 2 and
            ' year 2023 give "\27A_<OrgTanrrr>_<form code>_Q2_202324.pdf", with surrounding spaces
            ' trimmed from OrgTanrrr.
            strAcknowlgName = "\27A_" + Convert.ToString(OrgTanrrr).Trim + "_" + gCurrentFormCode & "_Q" & gCurrentQuarter & "_" & stFY + ".pdf"
            ' If the acknowledgement file does not exist, the handler returns silently without
            ' showing a message.
            If Not System.IO.File.Exists(OriginalFileName + strAcknowlgName) Then
                Exit Sub
            Else
                ' The PDF opens only when Option1 returns True.
                If Option1() Then
                    System.Diagnostics.Process.Start(OriginalFileName + strAcknowlgName)
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Private Sub PrintFVUFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrintFVUFile.Click
        Try
            ' Print errors are caught and reported with the standard error message.
            FrmFileShow.WebBrowser1.ShowPrintDialog()
        Catch ex As Exception
            getErrorMsg()

        End Try
    End Sub

    ''' <summary>
    ''' Works like the FVU print handler, but opens the print dialog of the WBWarning browser on
    ''' FrmFileShow.
    ''' </summary>
    Private Sub PrintWarningFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrintWarningFile.Click
        Try
            FrmFileShow.WBWarning.ShowPrintDialog()
        Catch ex As Exception
            getErrorMsg()

        End Try
    End Sub

    ''' <summary>
    ''' Each scroll event forces an immediate repaint of the whole grid through Refresh.
    ''' </summary>
    Private Sub DGV_Scroll(sender As Object, e As ScrollEventArgs) Handles DGV.Scroll
        DGV.Refresh()
    End Sub
End Class
