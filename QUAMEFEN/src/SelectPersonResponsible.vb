' Lets the user pick the responsible person for an organisation and record whether an earlier
' regular statement exists for the current form, financial year and quarter, with its token
' number. The caller sets the shared oid before showing the dialog. Load fills the grid, Shown
' sets the labels and rewrites gCurrentFormCode, and OK calls SaveAckNo, which writes the
' PreviousTokenNo row and then lets SelectTokenno publish the flag and token to ClsDLFilling
' before PRID is set. A background blink thread shares Blinklabel3 and the global
' IsApplicationShutdown with the UI thread. Option Compare Text makes the = and <> string
' comparisons and the Select Case matches here case-insensitive.
Option Compare Text

#Region " Imports"
#End Region

Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports System.ComponentModel

Partial Public Class SelectPersonResponsible
    ''' <summary>
    ''' Result for the caller: the ResponPersonID of the chosen row. Load resets it to empty, so
    ''' closing without OK, or with no row selected, leaves it as "".
    ''' </summary>
    Public Shared PRID As String = ""
    ''' <summary>
    ''' Organisation key that the caller must set before Load runs. It feeds the grid query and
    ''' every PreviousTokenNo key in this class.
    ''' </summary>
    Public Shared oid As String
    ''' <summary>
    ''' Loop condition for FlashLabel's worker thread. ChecktokenOption sets it True only for option
    ''' index 2 and False for indexes -1, 0 and 1, which ends a running blink loop.
    ''' </summary>
    Dim Blinklabel3 As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub SelectPersonResponsible_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character code 27 closes and disposes the dialog without touching PRID. The grid has its
        ' own handler doing the same, so the key works wherever focus is.
        If Microsoft.VisualBasic.Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub SelectFYOrg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.LinkLabel1.Links.Clear()
        ' Each link covers only the first 21 (LinkLabel1) or 28 (LinkLabel2) characters of the
        ' label text. The stored LinkData is what LinkLabel1_LinkClicked opens.
        Me.LinkLabel1.Links.Add(0, 21, "https://www.incometax.gov.in/iec/foportal/sites/default/files/2022-11/Click%20Here.pdf")
        Me.LinkLabel2.Links.Clear()
        Me.LinkLabel2.Links.Add(0, 28, "https://www.incometax.gov.in") ' Sets a link to a web page
        ' This is cleared so that FlashLabel's loop can run while the dialog is open. The Closing
        ' handler sets it back to True to stop that thread.
        IsApplicationShutdown = False
        PRID = ""
        Dim sSQry As String
        sSQry = ClsDLDataManager.ReturnQueryStr("OrgAuthorisedPersons", SelectPersonResponsible.oid, "", "", "", "", False, "")
        ' The grid binds to whatever table getTable returns. The hidden columns below must exist
        ' in that result, or the column lookups fail.
        DataGridViewPersonResponsible.DataSource = ClsDLDataManager.getTable(sSQry, True, False)
        Me.DataGridViewPersonResponsible.SelectionMode = GridViewSelectionMode.FullRowSelect
        Me.DataGridViewPersonResponsible.ReadOnly = True
        DataGridViewPersonResponsible.Columns("Orgid").IsVisible = False
        DataGridViewPersonResponsible.Columns("responpersonid").IsVisible = False
        Me.DataGridViewPersonResponsible.BestFitColumns(BestFitColumnMode.AllCells)
        ' Preselects the first row so that OK works at once. With zero rows nothing is selected,
        ' and OK reports that no person was chosen.
        If Me.DataGridViewPersonResponsible.RowCount > 0 Then
            DataGridViewPersonResponsible.Rows(0).IsSelected = True
        End If
        ' Restores the saved browser choice into the radio buttons. An empty setting defaults to
        ' the value that rdChrome represents and checks that button. An unrecognised non-empty
        ' value leaves both buttons as designed.
        If Not My.Settings.RequestType = "" Then
            If My.Settings.RequestType = "Edge" Then
                radEdge.Checked = True
            ElseIf My.Settings.RequestType = "Chrome" Then
                rdChrome.Checked = True
            End If
        Else
            My.Settings.RequestType = "Chrome"
            rdChrome.Checked = True
        End If
     
    End Sub
    Private Sub ToolstripButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolstripButtonOK.Click
        Try
            Dim rowIndx As Integer
            ' OK needs a selected row and a combo choice other than "Select". SaveAckNo runs
            ' before PRID is read, so the token row is written even though PRID is taken only
            ' afterwards.
            If Me.DataGridViewPersonResponsible.SelectedRows.Count > 0 Then
                If CmbearlierTokenno.Text = "Select" = True Then
                    ' The dialog was made TopMost in Shown. Dropping it behind and pumping
                    ' messages keeps the message box from being hidden under it.
                    Me.TopMost = False
                    Me.SendToBack()
                    Application.DoEvents()
                    ' Builds the prompt from Label1's text with "Select " removed. The form code
                    ' wording set in Shown therefore appears in the message.
                    ShowMessage("Please select the " & Label1.Text.Replace("Select ", ""), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                Call SaveAckNo()
                rowIndx = -1
                ' Only the first selected row is used, because the loop exits after one pass. With
                ' FullRowSelect there is normally only one.
                For Each drv As GridViewDataRowInfo In Me.DataGridViewPersonResponsible.SelectedRows
                    rowIndx = drv.Index
                    Exit For
                Next
                PRID = Convert.ToString(DataGridViewPersonResponsible.Rows(rowIndx).Cells("ResponPersonID").Value)
                ' Stores the auto CSI checkbox state when OK succeeds. Shown always resets the box
                ' to unchecked, so each opening starts with it cleared.
                My.Settings.GsAutoCsi = ChkAutoCsi.Checked
                My.Settings.Save()
                Me.Close()
            Else
                PRID = ""
                ShowMessage("Please select any Responsible person", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            ' Any exception, including one from SaveAckNo or a missing ResponPersonID column, is
            ' routed to getErrorMsg. The dialog then stays open with PRID unchanged.
            getErrorMsg()
        End Try
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Me.Close()
    End Sub
    Private Sub DataGridViewPersonResponsible_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DataGridViewPersonResponsible.CellDoubleClick
        ' Header rows are skipped, so only data rows can trigger OK.
        If Not TypeOf e.Row Is GridViewTableHeaderRowInfo Then
            ' Double-click takes the same path as OK for the clicked row.
            e.Row.IsSelected = True
            ToolstripButtonOK_Click(sender, EventArgs.Empty)
        End If
    End Sub
    Private Sub DataGridViewPersonResponsible_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DataGridViewPersonResponsible.ContextMenuOpening
        ' Cancels the context menu only when it opens on a row header cell. Menus opened on data
        ' cells still appear.
        If TypeOf (e.ContextMenuProvider) Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub DataGridViewPersonResponsible_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridViewPersonResponsible.KeyPress
        If Microsoft.VisualBasic.Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Drives the token controls from the combo index. Index -1 or 0 clears and disables the token
    ''' box. Index 1 enables it and prefills any token stored for oid, gCurrentFormCode,
    ''' gCurrentFinyear and the quarter (for example quarter 3 matches Quarter='Q3'). Index 2 shows
    ''' the warning label and starts a blink thread.
    ''' </summary>
    Private Sub ChecktokenOption()
        Select Case CmbearlierTokenno.SelectedIndex
            Case -1, 0
                txttokenno.Text = ""
                txttokenno.Enabled = False
                Label3.Visible = False
                Blinklabel3 = False
            Case 1
                txttokenno.Enabled = True
                Label3.Visible = False
                txttokenno.Text = ""
                Blinklabel3 = False
                ' Uses gCurrentFormCode, which Shown may already have remapped. The lookup
                ' therefore uses the same form code that SaveAckNo writes.
                Dim strPayTOno As String = ClsDLDataManager.GetScalarValue("Select TokenNo from PreviousTokenNo where Orgid='" & oid & "' and FormCode='" & gCurrentFormCode & "' and Finyear=" & gCurrentFinyear & "  and Quarter='Q" & gCurrentQuarter & "' ")
                If strPayTOno.Trim <> "" Then
                    txttokenno.Text = strPayTOno.Trim
                End If
                txttokenno.Focus()
            Case 2
                Label3.Visible = True
                txttokenno.Text = ""
                txttokenno.Enabled = False
                Blinklabel3 = True
                ' A new thread starts on each switch to index 2. Each thread runs until
                ' Blinklabel3 is False, the form is shutting down, or BeginInvoke fails.
                Dim th As New Threading.Thread(AddressOf FlashLabel)
                th.Start()
        End Select
    End Sub

    ''' <summary>
    ''' Runs off the UI thread, so every colour change is marshalled through BeginInvoke. The colour
    ''' toggles between maroon and black about every 500 ms.
    ''' </summary>
    Private Sub FlashLabel()
        Dim col As Color = Color.Maroon
        Do While Blinklabel3
            Try
                Me.BeginInvoke(New MethodInvoker(Sub()
                                                     If Label3.ForeColor.Equals(col) Then
                                                         Label3.ForeColor = Color.Black
                                                     Else
                                                         Label3.ForeColor = Color.Maroon
                                                     End If
                                                 End Sub))
            Catch ex As InvalidOperationException
                ' BeginInvoke throws InvalidOperationException once the form handle is gone, which
                ' ends the loop after the form is destroyed.
                Exit Do
            End Try
            If IsApplicationShutdown = True Then
                Exit Do
            End If
            Threading.Thread.Sleep(500)
        Loop
    End Sub

    ''' <summary>
    ''' Saves the earlier-statement choice for the key (oid, form code, financial year, quarter). It
    ''' then calls SelectTokenno to copy the saved flag and token into ClsDLFilling. Exceptions are
    ''' swallowed, and in that case SelectTokenno is not reached.
    ''' </summary>
    Private Sub SaveAckNo()
        Dim strPayTOno As String = String.Empty
        Dim iFinyear As Integer = gCurrentFinyear
        Dim sFormCode As String = gCurrentFormCode
        Dim bChkAckNo As String = ""
        ' The combo text is stored as SelFlag, with "Select" turned into "N". So the flag is "N",
        ' or whatever text the chosen combo item shows.
        bChkAckNo = IIf(CmbearlierTokenno.Text = "Select", "N", CmbearlierTokenno.Text)
        Dim str As String = ""
        Dim str1 As String = ""
        Dim strDelete As String = ""
        ' From the threshold year on, the numeric form codes 138, 140, 144 and 143 become 24Q,
        ' 26Q, 27Q and 27EQ before the key is built. Codes that are already mapped pass through
        ' unchanged.
        If iFinyear >= 2026 Then
            Select Case sFormCode
                Case "138"
                    sFormCode = "24Q"
                Case "140"
                    sFormCode = "26Q"
                Case "144"
                    sFormCode = "27Q"
                Case "143"
                    sFormCode = "27EQ"
            End Select
        End If
        ' The quarter text from Frmfiling is passed to SelectTokenno. SelectTokenno itself builds
        ' its quarter filter from gCurrentQuarter.
        str = Trim(Frmfiling.ToolStripComboBoxQuarter.Text)
        Try
            ' An empty token is saved as a single space. SelectTokenno trims the value it reads
            ' back, which turns it into "".
            If Trim(txttokenno.Text) = "" Then
                txttokenno.Text = " "
            End If
            ' An existing row is deleted before the insert, so that key keeps a single row.
            strPayTOno = ClsDLDataManager.GetScalarValue("Select TokenNo from PreviousTokenNo where Orgid='" & oid & "' and FormCode='" & sFormCode & "' and Finyear=" & iFinyear & "  and Quarter='Q" & gCurrentQuarter & "' ")
            strDelete = "Delete from PreviousTokenNo where "
            strDelete = strDelete & " Orgid='" & oid & "' and FormCode='" & sFormCode & "' "
            strDelete = strDelete & " and Finyear=" & iFinyear & "  and Quarter='Q" & gCurrentQuarter & "' "
            ' With flag "Y" and no stored token, the row is only inserted. With a stored token, or
            ' with any other flag, the old row is deleted first. Note that a "Y" row whose stored
            ' token is blank is not deleted before the insert.
            If bChkAckNo = "Y" Then
                If strPayTOno.Trim <> "" Then
                    ClsDLDataManager.executequery(strDelete, True)
                    str1 = "Insert into PreviousTokenNo (OrgId,Tokenno,FormCode,SelFlag,Finyear,Quarter)"
                    str1 = str1 & " values('" & oid & "','" & txttokenno.Text.Replace("'", "''") & "', "
                    str1 = str1 & " '" & sFormCode & "','" & bChkAckNo & "' , " & iFinyear & " , 'Q" & gCurrentQuarter & "') "
                    ClsDLDataManager.executequery(str1, True)
                Else
                    str1 = "Insert into PreviousTokenNo (OrgId,Tokenno,FormCode,SelFlag,Finyear,Quarter)"
                    str1 = str1 & " values('" & oid & "','" & txttokenno.Text.Replace("'", "''") & "', "
                    str1 = str1 & " '" & sFormCode & "','" & bChkAckNo & "' , " & iFinyear & " , 'Q" & gCurrentQuarter & "') "
                    ClsDLDataManager.executequery(str1, True)
                End If
            Else
                ClsDLDataManager.executequery(strDelete, True)
                str1 = "Insert into PreviousTokenNo (OrgId,Tokenno,FormCode,SelFlag,Finyear,Quarter)"
                str1 = str1 & " values('" & oid & "','" & txttokenno.Text.Replace("'", "''") & "', "
                str1 = str1 & " '" & sFormCode & "','" & bChkAckNo & "' , " & iFinyear & " , 'Q" & gCurrentQuarter & "') "
                ClsDLDataManager.executequery(str1, True)
            End If
            Call SelectTokenno(oid, iFinyear, sFormCode, str)
        Catch ex As Exception
            strPayTOno = ""
        End Try
    End Sub

    Private Sub CmbearlierTokenno_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbearlierTokenno.SelectedIndexChanged
        ChecktokenOption()
    End Sub
    ''' <summary>
    ''' Setting index 0 fires SelectedIndexChanged, so ChecktokenOption disables and clears the
    ''' token box before the dialog is used.
    ''' </summary>
    Private Sub SelectPersonResponsible_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CmbearlierTokenno.SelectedIndex = 0
        ' This rewrites the global gCurrentFormCode, not a local copy. Later code in this class,
        ' and anything else reading the global, sees the mapped code. The mapping is the same one
        ' SaveAckNo applies.
        If gCurrentFinyear >= 2026 Then
            Select Case gCurrentFormCode
                Case "138"
                    gCurrentFormCode = "24Q"
                Case "140"
                    gCurrentFormCode = "26Q"
                Case "144"
                    gCurrentFormCode = "27Q"
                Case "143"
                    gCurrentFormCode = "27EQ"
            End Select
        End If
        ' Label text is chosen from the mapped code. At or after the threshold year, it names the
        ' numeric form (for example 24Q shows 138). Before that, it names the code itself. Codes
        ' outside the four cases keep the designer text.
        Select Case Trim(gCurrentFormCode)
            Case "24Q"
                If gCurrentFinyear >= 2026 Then
                    Label1.Text = "Select Regular statement for " & vbCrLf & "Form 138 filed for earlier period"
                    Label2.Text = "Token no. of previous regular statement (Form no. 138)."
                    Label3.Text = "Option you have selected is ''NO''. Kindly confirm that there is no statement filed for From 138 earlier, if found, the statemet " & vbCrLf & "will be rejected at TIN central system."
                Else
                    Label1.Text = "Select Regular statement for " & vbCrLf & "Form 24Q filed for earlier period"
                    Label2.Text = "Token no. of previous regular statement (Form no. 24Q)."
                    Label3.Text = "Option you have selected is ''NO''. Kindly confirm that there is no statement filed for From 24Q earlier, if found, the statemet " & vbCrLf & "will be rejected at TIN central system."
                End If
            Case "26Q"
                If gCurrentFinyear >= 2026 Then
                    Label1.Text = "Select Regular statement for " & vbCrLf & "Form 140 filed for earlier period"
                    Label2.Text = "Token no. of previous regular statement (Form no. 140)."
                    Label3.Text = "Option you have selected is ''NO''. Kindly confirm that there is no statement filed for From 140 earlier, if found, the statemet " & vbCrLf & "will be rejected at TIN central system."
                Else
                    Label1.Text = "Select Regular statement for " & vbCrLf & "Form 26Q filed for earlier period"
                    Label2.Text = "Token no. of previous regular statement (Form no. 26Q)."
                    Label3.Text = "Option you have selected is ''NO''. Kindly confirm that there is no statement filed for From 26Q earlier, if found, the statemet " & vbCrLf & "will be rejected at TIN central system."
                End If
            Case "27Q"
                If gCurrentFinyear >= 2026 Then
                    Label1.Text = "Select Regular statement for " & vbCrLf & "Form 144 filed for earlier period"
                    Label2.Text = "Token no. of previous regular statement (Form no. 144)."
                    Label3.Text = "Option you have selected is ''NO''. Kindly confirm that there is no statement filed for From 144 earlier, if found, the statemet " & vbCrLf & "will be rejected at TIN central system."
                Else
                    Label1.Text = "Select Regular statement for " & vbCrLf & "Form 27Q filed for earlier period"
                    Label2.Text = "Token no. of previous regular statement (Form no. 27Q)."
                    Label3.Text = "Option you have selected is ''NO''. Kindly confirm that there is no statement filed for From 27Q earlier, if found, the statemet " & vbCrLf & "will be rejected at TIN central system."
                End If
            Case "27EQ"
                If gCurrentFinyear >= 2026 Then
                    Label1.Text = "Select Regular statement for " & vbCrLf & "Form 143 filed for earlier period"
                    Label2.Text = "Token no. of previous regular statement (Form no. 143)."
                    Label3.Text = "Option you have selected is ''NO''. Kindly confirm that there is no statement filed for From 143 earlier, if found, the statemet " & vbCrLf & "will be rejected at TIN central system."
                Else
                    Label1.Text = "Select Regular statement for " & vbCrLf & "Form 27EQ filed for earlier period"
                    Label2.Text = "Token no. of previous regular statement (Form no. 27EQ)."
                    Label3.Text = "Option you have selected is ''NO''. Kindly confirm that there is no statement filed for From 27EQ earlier, if found, the statemet " & vbCrLf & "will be rejected at TIN central system."
                End If
        End Select
        ChkAutoCsi.Checked = False
        Me.TopMost = True
        Me.BringToFront()
    End Sub
    ''' <summary>
    ''' Resets ClsDLFilling.Reg24QFiledEarlier, then reloads it from the saved SelFlag. A combo text
    ''' of "Select" or "N" forces it to "N". Only a "Y" flag loads the token number, and any other
    ''' value clears the token.
    ''' </summary>
    Private Sub SelectTokenno(ByVal sOrgid As String, ByVal sFinyear As String, ByVal sFCode As String, ByVal sQt As String)
        Dim qstr As String = ""
        ClsDLFilling.Reg24QFiledEarlier = ""
        Try
            qstr = "Select SelFlag from PreviousTokenNo "
            qstr = qstr & " where orgid='" & sOrgid.ToString & "' "
            qstr = qstr & " and Finyear=" & sFinyear & " and Quarter='Q" + gCurrentQuarter.ToString + "' "
            qstr = qstr & " and FormCode='" & sFCode & "' "
            ClsDLFilling.Reg24QFiledEarlier = Trim(ClsDLDataManager.GetScalarValue(qstr))
            If CmbearlierTokenno.Text = "Select" Or CmbearlierTokenno.Text = "N" Then
                ClsDLFilling.Reg24QFiledEarlier = "N"
            End If
            If ClsDLFilling.Reg24QFiledEarlier = "Y" Then
                qstr = ""
                qstr = "Select TokenNo from PreviousTokenNo "
                qstr = qstr & " where orgid='" & sOrgid.ToString & "' "
                qstr = qstr & " and Finyear=" & sFinyear & " and Quarter='Q" + gCurrentQuarter.ToString + "' "
                ' The token query also filters on SelFlag='Y', so it returns only the token saved
                ' with a "Y" flag.
                qstr = qstr & " and FormCode='" & sFCode & "' and SelFlag='" & ClsDLFilling.Reg24QFiledEarlier & "' "
                ClsDLFilling.Reg24QFiledEarlierTokenNo = Trim(ClsDLDataManager.GetScalarValue(qstr))
            Else
                ClsDLFilling.Reg24QFiledEarlierTokenNo = ""
            End If
        Catch ex As Exception
            qstr = ""
            ' On failure, the flag stays "" and the token keeps its earlier value. The error is
            ' only logged.
            Clslogger.LogInfo(ex.StackTrace() + "  Error in SelectFYOrg")
        End Try
    End Sub
    ''' <summary>
    ''' Raising the global flag makes any running FlashLabel thread leave its loop at its next
    ''' check.
    ''' </summary>
    Private Sub SelectPersonResponsible_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        IsApplicationShutdown = True
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The dialog gives up TopMost so that the page opened for the link can come to the front.
        Me.TopMost = False
        Me.SendToBack()
        Dim target As String = e.Link.LinkData.ToString()
        Process.Start(target)
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Me.TopMost = False
        Me.SendToBack()
        Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/download-csi-file/tan-user-details")
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Old Error.txt and RRRNumber.txt files in the startup folder are removed before the
        ' download dialog runs, so any results come from this run. Delete failures are ignored.
        If System.IO.File.Exists(Application.StartupPath & "\Error.txt") Then
            Try
                System.IO.File.Delete(Application.StartupPath & "\Error.txt")
            Catch ex As Exception

            End Try
        End If
        If System.IO.File.Exists(Application.StartupPath & "\RRRNumber.txt") Then
            Try
                System.IO.File.Delete(Application.StartupPath & "\RRRNumber.txt")
            Catch ex As Exception

            End Try
        End If

        ' Opens the CSI download dialog modally in "gettoken" mode for the current quarter. Its
        ' RRRNumber property decides which branch runs next.
        Dim f As New frmCSIDownload(Me.Name, "gettoken", "Q" & gCurrentQuarter, 0)
        f.TopMost = True
        Me.TopMost = False
        f.ShowDialog(Me)
        If f.RRRNumber.Trim() <> "" Then
            ' Setting index 1 runs ChecktokenOption, which may prefill a stored token. The next
            ' lines then overwrite it with the returned number.
            CmbearlierTokenno.SelectedIndex = 1
            txttokenno.Enabled = True
            txttokenno.Text = f.RRRNumber.Trim()
            ' This upsert keeps one row per key. For example, oid "A1", token "T9", form 26Q, year
            ' 2024 and quarter 2 either insert a new row with SelFlag 'Y' or update TokenNo to
            ' 'T9' on the existing 26Q/2024/Q2 row.
            Dim strQ = "IF NOT EXISTS(Select * from PreviousTokenNo WHERE Orgid='{0}' and FormCode='{2}' and Finyear='{3}'  and Quarter='Q{4}') BEGIN INSERT INTO PreviousTokenNo (OrgId, TokenNo, FormCode, SelFlag, Finyear, [Quarter]) VALUES('{0}', '{1}', '{2}', 'Y', '{3}', 'Q{4}') END ELSE BEGIN UPDATE PreviousTokenNo SET TokenNo='{1}' WHERE Orgid='{0}' and FormCode='{2}' and Finyear='{3}'  and Quarter='Q{4}' END"
            strQ = String.Format(strQ, oid, f.RRRNumber.Trim().Replace("'", "''"), gCurrentFormCode, gCurrentFinyear, gCurrentQuarter)
            ClsDLDataManager.executequery(strQ, True)
        Else
            CmbearlierTokenno.SelectedIndex = 0
            txttokenno.Enabled = False
            txttokenno.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both radio buttons. The checked button is saved as RequestType and the
    ''' settings are written at once, so the choice persists even if the dialog is cancelled.
    ''' </summary>
    Private Sub radEdge_CheckedChanged(sender As Object, e As EventArgs) Handles radEdge.CheckedChanged, rdChrome.CheckedChanged
        If sender.Name <> "" Then
            If radEdge.Checked Then
                My.Settings.RequestType = "Edge"
            ElseIf rdChrome.Checked Then
                My.Settings.RequestType = "Chrome"
            End If
            My.Settings.Save()
        End If
    End Sub
End Class
